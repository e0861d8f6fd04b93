<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmClearDataDetail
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
        Me.txtEndDate0 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtStartDate0 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.btnDeleteData0 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtStartDate1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtEndDate1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.btnDeleteData1 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtStartDate2 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtEndDate2 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.btnDeleteData2 = New System.Windows.Forms.Button()
        Me.btnClearMemberData = New System.Windows.Forms.Button()
        Me.btnClearProductRecord = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtEndDate0
        '
        Me.txtEndDate0.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtEndDate0.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtEndDate0.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtEndDate0.EditorForeColor = System.Drawing.Color.Black
        Me.txtEndDate0.EditorLocked = False
        Me.txtEndDate0.EditorMultiLine = False
        Me.txtEndDate0.EditorText = ""
        Me.txtEndDate0.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtEndDate0.EditorValue = New Date(2013, 8, 1, 14, 6, 1, 781)
        Me.txtEndDate0.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[Date]
        Me.txtEndDate0.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEndDate0.LabelForeColor = System.Drawing.Color.Black
        Me.txtEndDate0.LabelText = "-"
        Me.txtEndDate0.LabelVisible = True
        Me.txtEndDate0.LabelWidth = 25
        Me.txtEndDate0.Location = New System.Drawing.Point(540, 36)
        Me.txtEndDate0.MarkForeColor = System.Drawing.Color.Red
        Me.txtEndDate0.MarkText = ""
        Me.txtEndDate0.MarkWidth = 9
        Me.txtEndDate0.MaxLength = 0
        Me.txtEndDate0.MaxValue = 0!
        Me.txtEndDate0.MinValue = 0!
        Me.txtEndDate0.Name = "txtEndDate0"
        Me.txtEndDate0.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEndDate0.NoteForeColor = System.Drawing.Color.Black
        Me.txtEndDate0.NoteLeftIndent = 2
        Me.txtEndDate0.NoteText = ""
        Me.txtEndDate0.NoteVisible = False
        Me.txtEndDate0.NoteWidth = 50
        Me.txtEndDate0.Size = New System.Drawing.Size(144, 27)
        Me.txtEndDate0.TabIndex = 4
        Me.txtEndDate0.TextFormat = ""
        Me.txtEndDate0.TextMultiLine = False
        Me.txtEndDate0.TextWidth = 200
        '
        'txtStartDate0
        '
        Me.txtStartDate0.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtStartDate0.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtStartDate0.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtStartDate0.EditorForeColor = System.Drawing.Color.Black
        Me.txtStartDate0.EditorLocked = False
        Me.txtStartDate0.EditorMultiLine = False
        Me.txtStartDate0.EditorText = ""
        Me.txtStartDate0.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtStartDate0.EditorValue = New Date(2013, 8, 1, 14, 6, 6, 593)
        Me.txtStartDate0.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[Date]
        Me.txtStartDate0.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStartDate0.LabelForeColor = System.Drawing.Color.Black
        Me.txtStartDate0.LabelText = "按日期："
        Me.txtStartDate0.LabelVisible = True
        Me.txtStartDate0.LabelWidth = 60
        Me.txtStartDate0.Location = New System.Drawing.Point(360, 36)
        Me.txtStartDate0.MarkForeColor = System.Drawing.Color.Red
        Me.txtStartDate0.MarkText = ""
        Me.txtStartDate0.MarkWidth = 9
        Me.txtStartDate0.MaxLength = 0
        Me.txtStartDate0.MaxValue = 0!
        Me.txtStartDate0.MinValue = 0!
        Me.txtStartDate0.Name = "txtStartDate0"
        Me.txtStartDate0.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStartDate0.NoteForeColor = System.Drawing.Color.Black
        Me.txtStartDate0.NoteLeftIndent = 2
        Me.txtStartDate0.NoteText = ""
        Me.txtStartDate0.NoteVisible = False
        Me.txtStartDate0.NoteWidth = 50
        Me.txtStartDate0.Size = New System.Drawing.Size(174, 27)
        Me.txtStartDate0.TabIndex = 3
        Me.txtStartDate0.TextFormat = ""
        Me.txtStartDate0.TextMultiLine = False
        Me.txtStartDate0.TextWidth = 200
        '
        'btnDeleteData0
        '
        Me.btnDeleteData0.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDeleteData0.Location = New System.Drawing.Point(690, 36)
        Me.btnDeleteData0.Name = "btnDeleteData0"
        Me.btnDeleteData0.Size = New System.Drawing.Size(74, 27)
        Me.btnDeleteData0.TabIndex = 5
        Me.btnDeleteData0.Text = "清除"
        Me.btnDeleteData0.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(3, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(240, 32)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "历史销售记录"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtStartDate1, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtEndDate1, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnDeleteData1, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnDeleteData0, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtEndDate0, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtStartDate0, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtStartDate2, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtEndDate2, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnDeleteData2, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnClearMemberData, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btnClearProductRecord, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 5)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(767, 258)
        Me.TableLayoutPanel1.TabIndex = 7
        '
        'txtStartDate1
        '
        Me.txtStartDate1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtStartDate1.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtStartDate1.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtStartDate1.EditorForeColor = System.Drawing.Color.Black
        Me.txtStartDate1.EditorLocked = False
        Me.txtStartDate1.EditorMultiLine = False
        Me.txtStartDate1.EditorText = ""
        Me.txtStartDate1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtStartDate1.EditorValue = New Date(2013, 8, 1, 14, 6, 6, 593)
        Me.txtStartDate1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[Date]
        Me.txtStartDate1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStartDate1.LabelForeColor = System.Drawing.Color.Black
        Me.txtStartDate1.LabelText = "按日期："
        Me.txtStartDate1.LabelVisible = True
        Me.txtStartDate1.LabelWidth = 60
        Me.txtStartDate1.Location = New System.Drawing.Point(360, 69)
        Me.txtStartDate1.MarkForeColor = System.Drawing.Color.Red
        Me.txtStartDate1.MarkText = ""
        Me.txtStartDate1.MarkWidth = 9
        Me.txtStartDate1.MaxLength = 0
        Me.txtStartDate1.MaxValue = 0!
        Me.txtStartDate1.MinValue = 0!
        Me.txtStartDate1.Name = "txtStartDate1"
        Me.txtStartDate1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStartDate1.NoteForeColor = System.Drawing.Color.Black
        Me.txtStartDate1.NoteLeftIndent = 2
        Me.txtStartDate1.NoteText = ""
        Me.txtStartDate1.NoteVisible = False
        Me.txtStartDate1.NoteWidth = 50
        Me.txtStartDate1.Size = New System.Drawing.Size(174, 33)
        Me.txtStartDate1.TabIndex = 9
        Me.txtStartDate1.TextFormat = ""
        Me.txtStartDate1.TextMultiLine = False
        Me.txtStartDate1.TextWidth = 200
        '
        'txtEndDate1
        '
        Me.txtEndDate1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtEndDate1.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtEndDate1.EditorForeColor = System.Drawing.Color.Black
        Me.txtEndDate1.EditorLocked = False
        Me.txtEndDate1.EditorMultiLine = False
        Me.txtEndDate1.EditorText = ""
        Me.txtEndDate1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtEndDate1.EditorValue = New Date(2013, 8, 1, 14, 6, 1, 781)
        Me.txtEndDate1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[Date]
        Me.txtEndDate1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEndDate1.LabelForeColor = System.Drawing.Color.Black
        Me.txtEndDate1.LabelText = "-"
        Me.txtEndDate1.LabelVisible = True
        Me.txtEndDate1.LabelWidth = 25
        Me.txtEndDate1.Location = New System.Drawing.Point(540, 69)
        Me.txtEndDate1.MarkForeColor = System.Drawing.Color.Red
        Me.txtEndDate1.MarkText = ""
        Me.txtEndDate1.MarkWidth = 9
        Me.txtEndDate1.MaxLength = 0
        Me.txtEndDate1.MaxValue = 0!
        Me.txtEndDate1.MinValue = 0!
        Me.txtEndDate1.Name = "txtEndDate1"
        Me.txtEndDate1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEndDate1.NoteForeColor = System.Drawing.Color.Black
        Me.txtEndDate1.NoteLeftIndent = 2
        Me.txtEndDate1.NoteText = ""
        Me.txtEndDate1.NoteVisible = False
        Me.txtEndDate1.NoteWidth = 50
        Me.txtEndDate1.Size = New System.Drawing.Size(144, 30)
        Me.txtEndDate1.TabIndex = 10
        Me.txtEndDate1.TextFormat = ""
        Me.txtEndDate1.TextMultiLine = False
        Me.txtEndDate1.TextWidth = 200
        '
        'btnDeleteData1
        '
        Me.btnDeleteData1.Location = New System.Drawing.Point(690, 69)
        Me.btnDeleteData1.Name = "btnDeleteData1"
        Me.btnDeleteData1.Size = New System.Drawing.Size(74, 27)
        Me.btnDeleteData1.TabIndex = 11
        Me.btnDeleteData1.Text = "清除"
        Me.btnDeleteData1.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(3, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(273, 33)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "系统日志记录"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(351, 33)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "删除历史记录要小心，只有过期，无用的历史才可清除！！！"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(3, 105)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(273, 24)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "短信历史记录"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtStartDate2
        '
        Me.txtStartDate2.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtStartDate2.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtStartDate2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtStartDate2.EditorForeColor = System.Drawing.Color.Black
        Me.txtStartDate2.EditorLocked = False
        Me.txtStartDate2.EditorMultiLine = False
        Me.txtStartDate2.EditorText = ""
        Me.txtStartDate2.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtStartDate2.EditorValue = New Date(2013, 8, 1, 14, 6, 6, 593)
        Me.txtStartDate2.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[Date]
        Me.txtStartDate2.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStartDate2.LabelForeColor = System.Drawing.Color.Black
        Me.txtStartDate2.LabelText = "按日期："
        Me.txtStartDate2.LabelVisible = True
        Me.txtStartDate2.LabelWidth = 60
        Me.txtStartDate2.Location = New System.Drawing.Point(360, 108)
        Me.txtStartDate2.MarkForeColor = System.Drawing.Color.Red
        Me.txtStartDate2.MarkText = ""
        Me.txtStartDate2.MarkWidth = 9
        Me.txtStartDate2.MaxLength = 0
        Me.txtStartDate2.MaxValue = 0!
        Me.txtStartDate2.MinValue = 0!
        Me.txtStartDate2.Name = "txtStartDate2"
        Me.txtStartDate2.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStartDate2.NoteForeColor = System.Drawing.Color.Black
        Me.txtStartDate2.NoteLeftIndent = 2
        Me.txtStartDate2.NoteText = ""
        Me.txtStartDate2.NoteVisible = False
        Me.txtStartDate2.NoteWidth = 50
        Me.txtStartDate2.Size = New System.Drawing.Size(174, 34)
        Me.txtStartDate2.TabIndex = 14
        Me.txtStartDate2.TextFormat = ""
        Me.txtStartDate2.TextMultiLine = False
        Me.txtStartDate2.TextWidth = 200
        '
        'txtEndDate2
        '
        Me.txtEndDate2.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtEndDate2.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtEndDate2.EditorForeColor = System.Drawing.Color.Black
        Me.txtEndDate2.EditorLocked = False
        Me.txtEndDate2.EditorMultiLine = False
        Me.txtEndDate2.EditorText = ""
        Me.txtEndDate2.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtEndDate2.EditorValue = New Date(2013, 8, 1, 14, 6, 1, 781)
        Me.txtEndDate2.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[Date]
        Me.txtEndDate2.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEndDate2.LabelForeColor = System.Drawing.Color.Black
        Me.txtEndDate2.LabelText = "-"
        Me.txtEndDate2.LabelVisible = True
        Me.txtEndDate2.LabelWidth = 25
        Me.txtEndDate2.Location = New System.Drawing.Point(540, 108)
        Me.txtEndDate2.MarkForeColor = System.Drawing.Color.Red
        Me.txtEndDate2.MarkText = ""
        Me.txtEndDate2.MarkWidth = 9
        Me.txtEndDate2.MaxLength = 0
        Me.txtEndDate2.MaxValue = 0!
        Me.txtEndDate2.MinValue = 0!
        Me.txtEndDate2.Name = "txtEndDate2"
        Me.txtEndDate2.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEndDate2.NoteForeColor = System.Drawing.Color.Black
        Me.txtEndDate2.NoteLeftIndent = 2
        Me.txtEndDate2.NoteText = ""
        Me.txtEndDate2.NoteVisible = False
        Me.txtEndDate2.NoteWidth = 50
        Me.txtEndDate2.Size = New System.Drawing.Size(144, 18)
        Me.txtEndDate2.TabIndex = 15
        Me.txtEndDate2.TextFormat = ""
        Me.txtEndDate2.TextMultiLine = False
        Me.txtEndDate2.TextWidth = 200
        '
        'btnDeleteData2
        '
        Me.btnDeleteData2.Location = New System.Drawing.Point(690, 108)
        Me.btnDeleteData2.Name = "btnDeleteData2"
        Me.btnDeleteData2.Size = New System.Drawing.Size(74, 30)
        Me.btnDeleteData2.TabIndex = 16
        Me.btnDeleteData2.Text = "清除"
        Me.btnDeleteData2.UseVisualStyleBackColor = True
        '
        'btnClearMemberData
        '
        Me.btnClearMemberData.Location = New System.Drawing.Point(690, 148)
        Me.btnClearMemberData.Name = "btnClearMemberData"
        Me.btnClearMemberData.Size = New System.Drawing.Size(74, 28)
        Me.btnClearMemberData.TabIndex = 17
        Me.btnClearMemberData.Text = "清除"
        Me.btnClearMemberData.UseVisualStyleBackColor = True
        '
        'btnClearProductRecord
        '
        Me.btnClearProductRecord.Location = New System.Drawing.Point(690, 183)
        Me.btnClearProductRecord.Name = "btnClearProductRecord"
        Me.btnClearProductRecord.Size = New System.Drawing.Size(74, 26)
        Me.btnClearProductRecord.TabIndex = 18
        Me.btnClearProductRecord.Text = "清除"
        Me.btnClearProductRecord.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(3, 145)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(273, 24)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "会员数据"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(3, 180)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(273, 24)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "产品数据"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmClearDataDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(767, 258)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmClearDataDetail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "清除过期数据"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtEndDate0 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtStartDate0 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents btnDeleteData0 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnDeleteData1 As System.Windows.Forms.Button
    Friend WithEvents txtEndDate1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtStartDate1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtStartDate2 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtEndDate2 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents btnDeleteData2 As System.Windows.Forms.Button
    Friend WithEvents btnClearMemberData As System.Windows.Forms.Button
    Friend WithEvents btnClearProductRecord As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
