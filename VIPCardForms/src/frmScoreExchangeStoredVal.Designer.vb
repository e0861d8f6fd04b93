<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScoreExchangeStoredVal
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
        Me.lblExchangeMoney = New System.Windows.Forms.Label
        Me.lblCurRate = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnClearForm = New System.Windows.Forms.Button
        Me.btnCheckOut = New System.Windows.Forms.Button
        Me.chkAutoSendMsg = New System.Windows.Forms.CheckBox
        Me.btnGetCard = New System.Windows.Forms.Button
        Me.CtlMemberInfo1 = New VIPCardForms.CtlMemberInfo
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtNote = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtCostScoreQty = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblExchangeMoney
        '
        Me.lblExchangeMoney.AutoSize = True
        Me.lblExchangeMoney.ForeColor = System.Drawing.Color.Red
        Me.lblExchangeMoney.Location = New System.Drawing.Point(210, 105)
        Me.lblExchangeMoney.Name = "lblExchangeMoney"
        Me.lblExchangeMoney.Size = New System.Drawing.Size(39, 13)
        Me.lblExchangeMoney.TabIndex = 174
        Me.lblExchangeMoney.Text = "Label4"
        '
        'lblCurRate
        '
        Me.lblCurRate.AutoSize = True
        Me.lblCurRate.ForeColor = System.Drawing.Color.Red
        Me.lblCurRate.Location = New System.Drawing.Point(211, 28)
        Me.lblCurRate.Name = "lblCurRate"
        Me.lblCurRate.Size = New System.Drawing.Size(39, 13)
        Me.lblCurRate.TabIndex = 173
        Me.lblCurRate.Text = "Label3"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(90, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(91, 13)
        Me.Label2.TabIndex = 172
        Me.Label2.Text = "当前提现比例："
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(90, 105)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 171
        Me.Label1.Text = "储值金额："
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.CtlMemberInfo1, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 104.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(674, 400)
        Me.TableLayoutPanel2.TabIndex = 22
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 7
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnClearForm, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCheckOut, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkAutoSendMsg, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnGetCard, 4, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 257)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(668, 36)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'btnClearForm
        '
        Me.btnClearForm.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnClearForm.Location = New System.Drawing.Point(511, 3)
        Me.btnClearForm.Name = "btnClearForm"
        Me.btnClearForm.Size = New System.Drawing.Size(74, 29)
        Me.btnClearForm.TabIndex = 4
        Me.btnClearForm.Text = "清空(F2)"
        '
        'btnCheckOut
        '
        Me.btnCheckOut.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCheckOut.Location = New System.Drawing.Point(591, 3)
        Me.btnCheckOut.Name = "btnCheckOut"
        Me.btnCheckOut.Size = New System.Drawing.Size(74, 29)
        Me.btnCheckOut.TabIndex = 5
        Me.btnCheckOut.Text = "兑换(F3)"
        '
        'chkAutoSendMsg
        '
        Me.chkAutoSendMsg.Location = New System.Drawing.Point(3, 3)
        Me.chkAutoSendMsg.Name = "chkAutoSendMsg"
        Me.chkAutoSendMsg.Size = New System.Drawing.Size(99, 29)
        Me.chkAutoSendMsg.TabIndex = 4
        Me.chkAutoSendMsg.Text = "发送短信"
        Me.chkAutoSendMsg.UseVisualStyleBackColor = True
        '
        'btnGetCard
        '
        Me.btnGetCard.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnGetCard.Location = New System.Drawing.Point(431, 3)
        Me.btnGetCard.Name = "btnGetCard"
        Me.btnGetCard.Size = New System.Drawing.Size(74, 29)
        Me.btnGetCard.TabIndex = 2
        Me.btnGetCard.Text = "读卡(F1)"
        '
        'CtlMemberInfo1
        '
        Me.CtlMemberInfo1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlMemberInfo1.Location = New System.Drawing.Point(3, 299)
        Me.CtlMemberInfo1.Name = "CtlMemberInfo1"
        Me.CtlMemberInfo1.Size = New System.Drawing.Size(668, 98)
        Me.CtlMemberInfo1.TabIndex = 2
        Me.CtlMemberInfo1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblExchangeMoney)
        Me.Panel1.Controls.Add(Me.lblCurRate)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtNote)
        Me.Panel1.Controls.Add(Me.txtCostScoreQty)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(668, 248)
        Me.Panel1.TabIndex = 170
        '
        'txtNote
        '
        Me.txtNote.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtNote.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtNote.EditorForeColor = System.Drawing.Color.Black
        Me.txtNote.EditorLocked = False
        Me.txtNote.EditorMultiLine = True
        Me.txtNote.EditorText = ""
        Me.txtNote.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtNote.EditorValue = ""
        Me.txtNote.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtNote.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtNote.LabelForeColor = System.Drawing.Color.Black
        Me.txtNote.LabelText = "备注： "
        Me.txtNote.LabelVisible = True
        Me.txtNote.LabelWidth = 120
        Me.txtNote.Location = New System.Drawing.Point(82, 138)
        Me.txtNote.MarkForeColor = System.Drawing.Color.Red
        Me.txtNote.MarkText = ""
        Me.txtNote.MarkWidth = 9
        Me.txtNote.MaxLength = 35
        Me.txtNote.MaxValue = 0
        Me.txtNote.MinValue = 0
        Me.txtNote.Name = "txtNote"
        Me.txtNote.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtNote.NoteForeColor = System.Drawing.Color.Black
        Me.txtNote.NoteLeftIndent = 2
        Me.txtNote.NoteText = ""
        Me.txtNote.NoteVisible = False
        Me.txtNote.NoteWidth = 50
        Me.txtNote.Size = New System.Drawing.Size(423, 75)
        Me.txtNote.TabIndex = 1
        Me.txtNote.TextFormat = ""
        Me.txtNote.TextMultiLine = False
        Me.txtNote.TextWidth = 200
        '
        'txtCostScoreQty
        '
        Me.txtCostScoreQty.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtCostScoreQty.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtCostScoreQty.EditorForeColor = System.Drawing.Color.Black
        Me.txtCostScoreQty.EditorLocked = False
        Me.txtCostScoreQty.EditorMultiLine = False
        Me.txtCostScoreQty.EditorText = ""
        Me.txtCostScoreQty.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtCostScoreQty.EditorValue = ""
        Me.txtCostScoreQty.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtCostScoreQty.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCostScoreQty.LabelForeColor = System.Drawing.Color.Black
        Me.txtCostScoreQty.LabelText = "此次提现使用积分："
        Me.txtCostScoreQty.LabelVisible = True
        Me.txtCostScoreQty.LabelWidth = 120
        Me.txtCostScoreQty.Location = New System.Drawing.Point(82, 62)
        Me.txtCostScoreQty.MarkForeColor = System.Drawing.Color.Red
        Me.txtCostScoreQty.MarkText = ""
        Me.txtCostScoreQty.MarkWidth = 9
        Me.txtCostScoreQty.MaxLength = 0
        Me.txtCostScoreQty.MaxValue = 0
        Me.txtCostScoreQty.MinValue = 0
        Me.txtCostScoreQty.Name = "txtCostScoreQty"
        Me.txtCostScoreQty.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCostScoreQty.NoteForeColor = System.Drawing.Color.Black
        Me.txtCostScoreQty.NoteLeftIndent = 2
        Me.txtCostScoreQty.NoteText = ""
        Me.txtCostScoreQty.NoteVisible = False
        Me.txtCostScoreQty.NoteWidth = 50
        Me.txtCostScoreQty.Size = New System.Drawing.Size(423, 28)
        Me.txtCostScoreQty.TabIndex = 0
        Me.txtCostScoreQty.TextFormat = ""
        Me.txtCostScoreQty.TextMultiLine = False
        Me.txtCostScoreQty.TextWidth = 200
        '
        'frmScoreExchangeStoredVal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(674, 400)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmScoreExchangeStoredVal"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "积分换储值"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblExchangeMoney As System.Windows.Forms.Label
    Friend WithEvents lblCurRate As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnClearForm As System.Windows.Forms.Button
    Friend WithEvents btnCheckOut As System.Windows.Forms.Button
    Friend WithEvents chkAutoSendMsg As System.Windows.Forms.CheckBox
    Friend WithEvents btnGetCard As System.Windows.Forms.Button
    Friend WithEvents CtlMemberInfo1 As VIPCardForms.CtlMemberInfo
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtNote As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCostScoreQty As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
End Class
