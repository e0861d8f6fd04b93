<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemberQuickScoreAndVal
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
        Me.btnExit = New System.Windows.Forms.Button()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.txtNote = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtQuickValue = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkAutoSendMsg = New System.Windows.Forms.CheckBox()
        Me.btnStore = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnGetCard = New System.Windows.Forms.Button()
        Me.chkAutoPrint = New System.Windows.Forms.CheckBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.CtlMemberInfo1 = New VIPCardForms.CtlMemberInfo()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnExit.CausesValidation = False
        Me.btnExit.Location = New System.Drawing.Point(473, 3)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(80, 29)
        Me.btnExit.TabIndex = 6
        Me.btnExit.Text = "取消(Esc)"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtNote)
        Me.TabPage1.Controls.Add(Me.txtQuickValue)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(549, 130)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "快速积分"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'txtNote
        '
        Me.txtNote.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtNote.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtNote.EditorForeColor = System.Drawing.Color.Red
        Me.txtNote.EditorLocked = False
        Me.txtNote.EditorMultiLine = True
        Me.txtNote.EditorText = ""
        Me.txtNote.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtNote.EditorValue = ""
        Me.txtNote.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtNote.Enabled = False
        Me.txtNote.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNote.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtNote.LabelForeColor = System.Drawing.Color.Black
        Me.txtNote.LabelText = "备注："
        Me.txtNote.LabelVisible = True
        Me.txtNote.LabelWidth = 70
        Me.txtNote.Location = New System.Drawing.Point(3, 46)
        Me.txtNote.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtNote.MarkForeColor = System.Drawing.Color.Red
        Me.txtNote.MarkText = ""
        Me.txtNote.MarkWidth = 14
        Me.txtNote.MaxLength = 0
        Me.txtNote.MaxValue = 0!
        Me.txtNote.MinValue = 0!
        Me.txtNote.Name = "txtNote"
        Me.txtNote.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtNote.NoteForeColor = System.Drawing.Color.Black
        Me.txtNote.NoteLeftIndent = 2
        Me.txtNote.NoteText = "%"
        Me.txtNote.NoteVisible = False
        Me.txtNote.NoteWidth = 80
        Me.txtNote.Size = New System.Drawing.Size(375, 67)
        Me.txtNote.TabIndex = 1
        Me.txtNote.TextFormat = ""
        Me.txtNote.TextMultiLine = False
        Me.txtNote.TextWidth = 200
        '
        'txtQuickValue
        '
        Me.txtQuickValue.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtQuickValue.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtQuickValue.EditorForeColor = System.Drawing.Color.Red
        Me.txtQuickValue.EditorLocked = False
        Me.txtQuickValue.EditorMultiLine = False
        Me.txtQuickValue.EditorText = ""
        Me.txtQuickValue.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtQuickValue.EditorValue = ""
        Me.txtQuickValue.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[Integer]
        Me.txtQuickValue.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuickValue.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtQuickValue.LabelForeColor = System.Drawing.Color.Black
        Me.txtQuickValue.LabelText = "积分："
        Me.txtQuickValue.LabelVisible = True
        Me.txtQuickValue.LabelWidth = 70
        Me.txtQuickValue.Location = New System.Drawing.Point(3, 8)
        Me.txtQuickValue.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtQuickValue.MarkForeColor = System.Drawing.Color.Red
        Me.txtQuickValue.MarkText = ""
        Me.txtQuickValue.MarkWidth = 14
        Me.txtQuickValue.MaxLength = 0
        Me.txtQuickValue.MaxValue = 0!
        Me.txtQuickValue.MinValue = 0!
        Me.txtQuickValue.Name = "txtQuickValue"
        Me.txtQuickValue.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtQuickValue.NoteForeColor = System.Drawing.Color.Black
        Me.txtQuickValue.NoteLeftIndent = 2
        Me.txtQuickValue.NoteText = "分 (请输入>0的数)"
        Me.txtQuickValue.NoteVisible = True
        Me.txtQuickValue.NoteWidth = 150
        Me.txtQuickValue.Size = New System.Drawing.Size(366, 34)
        Me.txtQuickValue.TabIndex = 0
        Me.txtQuickValue.TextFormat = ""
        Me.txtQuickValue.TextMultiLine = False
        Me.txtQuickValue.TextWidth = 200
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 84.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 91.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.chkAutoSendMsg, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnExit, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnStore, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPrint, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnGetCard, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkAutoPrint, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 165)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(557, 36)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'chkAutoSendMsg
        '
        Me.chkAutoSendMsg.Location = New System.Drawing.Point(4, 3)
        Me.chkAutoSendMsg.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkAutoSendMsg.Name = "chkAutoSendMsg"
        Me.chkAutoSendMsg.Size = New System.Drawing.Size(76, 28)
        Me.chkAutoSendMsg.TabIndex = 7
        Me.chkAutoSendMsg.Text = "发送短信"
        Me.chkAutoSendMsg.UseVisualStyleBackColor = True
        '
        'btnStore
        '
        Me.btnStore.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnStore.Location = New System.Drawing.Point(385, 3)
        Me.btnStore.Name = "btnStore"
        Me.btnStore.Size = New System.Drawing.Size(80, 29)
        Me.btnStore.TabIndex = 5
        Me.btnStore.Text = "确定(F3)"
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPrint.Location = New System.Drawing.Point(297, 3)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(80, 29)
        Me.btnPrint.TabIndex = 4
        Me.btnPrint.Text = "打印(F2)"
        '
        'btnGetCard
        '
        Me.btnGetCard.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnGetCard.Location = New System.Drawing.Point(207, 3)
        Me.btnGetCard.Name = "btnGetCard"
        Me.btnGetCard.Size = New System.Drawing.Size(80, 29)
        Me.btnGetCard.TabIndex = 3
        Me.btnGetCard.Text = "读卡(F1)"
        '
        'chkAutoPrint
        '
        Me.chkAutoPrint.Location = New System.Drawing.Point(87, 3)
        Me.chkAutoPrint.Name = "chkAutoPrint"
        Me.chkAutoPrint.Size = New System.Drawing.Size(112, 28)
        Me.chkAutoPrint.TabIndex = 4
        Me.chkAutoPrint.TabStop = False
        Me.chkAutoPrint.Text = "自动打印小票"
        Me.chkAutoPrint.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(557, 156)
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabStop = False
        '
        'CtlMemberInfo1
        '
        Me.CtlMemberInfo1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlMemberInfo1.Location = New System.Drawing.Point(3, 207)
        Me.CtlMemberInfo1.Name = "CtlMemberInfo1"
        Me.CtlMemberInfo1.Size = New System.Drawing.Size(557, 98)
        Me.CtlMemberInfo1.TabIndex = 2
        Me.CtlMemberInfo1.TabStop = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.CtlMemberInfo1, 0, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 104.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(563, 308)
        Me.TableLayoutPanel2.TabIndex = 4
        '
        'frmMemberQuickScoreAndVal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(563, 308)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMemberQuickScoreAndVal"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmMemberQuickScore"
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents txtNote As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtQuickValue As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkAutoPrint As System.Windows.Forms.CheckBox
    Friend WithEvents btnStore As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnGetCard As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents CtlMemberInfo1 As VIPCardForms.CtlMemberInfo
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkAutoSendMsg As System.Windows.Forms.CheckBox
End Class
