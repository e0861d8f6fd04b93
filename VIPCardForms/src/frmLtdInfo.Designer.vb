<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLtdInfo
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
        Me.btnSave = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnBackupRights = New System.Windows.Forms.Button()
        Me.btnRestoreRights = New System.Windows.Forms.Button()
        Me.txtSmallIconFileID = New lbDataAccessHelper.lbnDataAccess.CtlPictureBox()
        Me.txtLogoFileID = New lbDataAccessHelper.lbnDataAccess.CtlPictureBox()
        Me.txtLtdPhoneNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtLtdName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtLtdURL = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnSave, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 405)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(405, 48)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(169, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(62, 27)
        Me.btnSave.TabIndex = 5
        Me.btnSave.Text = "保存"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(61, 156)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Logo图标："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(53, 263)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "小图标："
        '
        'btnBackupRights
        '
        Me.btnBackupRights.Location = New System.Drawing.Point(85, 354)
        Me.btnBackupRights.Name = "btnBackupRights"
        Me.btnBackupRights.Size = New System.Drawing.Size(121, 27)
        Me.btnBackupRights.TabIndex = 6
        Me.btnBackupRights.Text = "备份系统权限"
        Me.btnBackupRights.UseVisualStyleBackColor = True
        '
        'btnRestoreRights
        '
        Me.btnRestoreRights.Location = New System.Drawing.Point(212, 354)
        Me.btnRestoreRights.Name = "btnRestoreRights"
        Me.btnRestoreRights.Size = New System.Drawing.Size(123, 27)
        Me.btnRestoreRights.TabIndex = 7
        Me.btnRestoreRights.Text = "恢复系统权限"
        Me.btnRestoreRights.UseVisualStyleBackColor = True
        '
        'txtSmallIconFileID
        '
        Me.txtSmallIconFileID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSmallIconFileID.DataChanged = False
        Me.txtSmallIconFileID.FileID = CType(0, Long)
        Me.txtSmallIconFileID.Image = Nothing
        Me.txtSmallIconFileID.Location = New System.Drawing.Point(156, 234)
        Me.txtSmallIconFileID.Name = "txtSmallIconFileID"
        Me.txtSmallIconFileID.Size = New System.Drawing.Size(196, 96)
        Me.txtSmallIconFileID.TabIndex = 4
        '
        'txtLogoFileID
        '
        Me.txtLogoFileID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLogoFileID.DataChanged = False
        Me.txtLogoFileID.FileID = CType(0, Long)
        Me.txtLogoFileID.Image = Nothing
        Me.txtLogoFileID.Location = New System.Drawing.Point(156, 118)
        Me.txtLogoFileID.Name = "txtLogoFileID"
        Me.txtLogoFileID.Size = New System.Drawing.Size(196, 98)
        Me.txtLogoFileID.TabIndex = 3
        '
        'txtLtdPhoneNo
        '
        Me.txtLtdPhoneNo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtLtdPhoneNo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtLtdPhoneNo.EditorForeColor = System.Drawing.Color.Black
        Me.txtLtdPhoneNo.EditorLocked = False
        Me.txtLtdPhoneNo.EditorMultiLine = False
        Me.txtLtdPhoneNo.EditorText = ""
        Me.txtLtdPhoneNo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtLtdPhoneNo.EditorValue = ""
        Me.txtLtdPhoneNo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtLtdPhoneNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtLtdPhoneNo.LabelForeColor = System.Drawing.Color.Black
        Me.txtLtdPhoneNo.LabelText = "LtdPhoneNo"
        Me.txtLtdPhoneNo.LabelVisible = True
        Me.txtLtdPhoneNo.LabelWidth = 100
        Me.txtLtdPhoneNo.Location = New System.Drawing.Point(47, 85)
        Me.txtLtdPhoneNo.MarkForeColor = System.Drawing.Color.Red
        Me.txtLtdPhoneNo.MarkText = "*"
        Me.txtLtdPhoneNo.MarkWidth = 9
        Me.txtLtdPhoneNo.MaxLength = 0
        Me.txtLtdPhoneNo.MaxValue = 0.0!
        Me.txtLtdPhoneNo.MinValue = 0.0!
        Me.txtLtdPhoneNo.Name = "txtLtdPhoneNo"
        Me.txtLtdPhoneNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtLtdPhoneNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtLtdPhoneNo.NoteLeftIndent = 2
        Me.txtLtdPhoneNo.NoteText = ""
        Me.txtLtdPhoneNo.NoteVisible = False
        Me.txtLtdPhoneNo.NoteWidth = 50
        Me.txtLtdPhoneNo.Size = New System.Drawing.Size(305, 27)
        Me.txtLtdPhoneNo.TabIndex = 2
        Me.txtLtdPhoneNo.TextFormat = ""
        Me.txtLtdPhoneNo.TextMultiLine = False
        Me.txtLtdPhoneNo.TextWidth = 200
        '
        'txtLtdName
        '
        Me.txtLtdName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtLtdName.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtLtdName.EditorForeColor = System.Drawing.Color.Black
        Me.txtLtdName.EditorLocked = False
        Me.txtLtdName.EditorMultiLine = False
        Me.txtLtdName.EditorText = ""
        Me.txtLtdName.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtLtdName.EditorValue = ""
        Me.txtLtdName.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtLtdName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtLtdName.LabelForeColor = System.Drawing.Color.Black
        Me.txtLtdName.LabelText = "LtdName"
        Me.txtLtdName.LabelVisible = True
        Me.txtLtdName.LabelWidth = 100
        Me.txtLtdName.Location = New System.Drawing.Point(47, 13)
        Me.txtLtdName.MarkForeColor = System.Drawing.Color.Red
        Me.txtLtdName.MarkText = "*"
        Me.txtLtdName.MarkWidth = 9
        Me.txtLtdName.MaxLength = 0
        Me.txtLtdName.MaxValue = 0.0!
        Me.txtLtdName.MinValue = 0.0!
        Me.txtLtdName.Name = "txtLtdName"
        Me.txtLtdName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtLtdName.NoteForeColor = System.Drawing.Color.Black
        Me.txtLtdName.NoteLeftIndent = 2
        Me.txtLtdName.NoteText = ""
        Me.txtLtdName.NoteVisible = False
        Me.txtLtdName.NoteWidth = 50
        Me.txtLtdName.Size = New System.Drawing.Size(305, 27)
        Me.txtLtdName.TabIndex = 0
        Me.txtLtdName.TextFormat = ""
        Me.txtLtdName.TextMultiLine = False
        Me.txtLtdName.TextWidth = 200
        '
        'txtLtdURL
        '
        Me.txtLtdURL.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtLtdURL.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtLtdURL.EditorForeColor = System.Drawing.Color.Black
        Me.txtLtdURL.EditorLocked = False
        Me.txtLtdURL.EditorMultiLine = False
        Me.txtLtdURL.EditorText = ""
        Me.txtLtdURL.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtLtdURL.EditorValue = ""
        Me.txtLtdURL.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtLtdURL.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtLtdURL.LabelForeColor = System.Drawing.Color.Black
        Me.txtLtdURL.LabelText = "LtdURL"
        Me.txtLtdURL.LabelVisible = True
        Me.txtLtdURL.LabelWidth = 100
        Me.txtLtdURL.Location = New System.Drawing.Point(47, 51)
        Me.txtLtdURL.MarkForeColor = System.Drawing.Color.Red
        Me.txtLtdURL.MarkText = "*"
        Me.txtLtdURL.MarkWidth = 9
        Me.txtLtdURL.MaxLength = 0
        Me.txtLtdURL.MaxValue = 0.0!
        Me.txtLtdURL.MinValue = 0.0!
        Me.txtLtdURL.Name = "txtLtdURL"
        Me.txtLtdURL.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtLtdURL.NoteForeColor = System.Drawing.Color.Black
        Me.txtLtdURL.NoteLeftIndent = 2
        Me.txtLtdURL.NoteText = ""
        Me.txtLtdURL.NoteVisible = False
        Me.txtLtdURL.NoteWidth = 50
        Me.txtLtdURL.Size = New System.Drawing.Size(305, 27)
        Me.txtLtdURL.TabIndex = 1
        Me.txtLtdURL.TextFormat = ""
        Me.txtLtdURL.TextMultiLine = False
        Me.txtLtdURL.TextWidth = 200
        '
        'frmLtdInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(405, 453)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnRestoreRights)
        Me.Controls.Add(Me.btnBackupRights)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtSmallIconFileID)
        Me.Controls.Add(Me.txtLogoFileID)
        Me.Controls.Add(Me.txtLtdPhoneNo)
        Me.Controls.Add(Me.txtLtdName)
        Me.Controls.Add(Me.txtLtdURL)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLtdInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "公司信息"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtLtdName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtLtdURL As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtLtdPhoneNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtLogoFileID As lbDataAccessHelper.lbnDataAccess.CtlPictureBox
    Friend WithEvents txtSmallIconFileID As lbDataAccessHelper.lbnDataAccess.CtlPictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnBackupRights As System.Windows.Forms.Button
    Friend WithEvents btnRestoreRights As System.Windows.Forms.Button
End Class
