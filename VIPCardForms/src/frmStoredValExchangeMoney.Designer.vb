<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStoredValExchangeMoney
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.chkAutoSendMsg = New System.Windows.Forms.CheckBox
        Me.btnClearForm = New System.Windows.Forms.Button
        Me.btnCheckOut = New System.Windows.Forms.Button
        Me.btnGetCard = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblUseStoredVal = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblMaxAllowMoney = New System.Windows.Forms.Label
        Me.lblCurRate = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtNote = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtTakeOutMoney = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlMemberInfo1 = New VIPCardForms.CtlMemberInfo
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.chkAutoSendMsg, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnClearForm, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCheckOut, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnGetCard, 3, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 257)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(668, 36)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'chkAutoSendMsg
        '
        Me.chkAutoSendMsg.Location = New System.Drawing.Point(3, 3)
        Me.chkAutoSendMsg.Name = "chkAutoSendMsg"
        Me.chkAutoSendMsg.Size = New System.Drawing.Size(74, 29)
        Me.chkAutoSendMsg.TabIndex = 4
        Me.chkAutoSendMsg.Text = "发送短信"
        Me.chkAutoSendMsg.UseVisualStyleBackColor = True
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
        Me.btnCheckOut.Text = "提现(F3)"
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
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblUseStoredVal)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.lblMaxAllowMoney)
        Me.Panel1.Controls.Add(Me.lblCurRate)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtNote)
        Me.Panel1.Controls.Add(Me.txtTakeOutMoney)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(668, 248)
        Me.Panel1.TabIndex = 170
        '
        'lblUseStoredVal
        '
        Me.lblUseStoredVal.AutoSize = True
        Me.lblUseStoredVal.ForeColor = System.Drawing.Color.Red
        Me.lblUseStoredVal.Location = New System.Drawing.Point(185, 119)
        Me.lblUseStoredVal.Name = "lblUseStoredVal"
        Me.lblUseStoredVal.Size = New System.Drawing.Size(79, 14)
        Me.lblUseStoredVal.TabIndex = 176
        Me.lblUseStoredVal.Text = "使用多少储值"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(64, 119)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(110, 20)
        Me.Label4.TabIndex = 175
        Me.Label4.Text = "使用多少储值："
        '
        'lblMaxAllowMoney
        '
        Me.lblMaxAllowMoney.AutoSize = True
        Me.lblMaxAllowMoney.ForeColor = System.Drawing.Color.Red
        Me.lblMaxAllowMoney.Location = New System.Drawing.Point(185, 89)
        Me.lblMaxAllowMoney.Name = "lblMaxAllowMoney"
        Me.lblMaxAllowMoney.Size = New System.Drawing.Size(49, 14)
        Me.lblMaxAllowMoney.TabIndex = 174
        Me.lblMaxAllowMoney.Text = "Label4"
        '
        'lblCurRate
        '
        Me.lblCurRate.AutoSize = True
        Me.lblCurRate.ForeColor = System.Drawing.Color.Red
        Me.lblCurRate.Location = New System.Drawing.Point(185, 22)
        Me.lblCurRate.Name = "lblCurRate"
        Me.lblCurRate.Size = New System.Drawing.Size(49, 14)
        Me.lblCurRate.TabIndex = 173
        Me.lblCurRate.Text = "Label3"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(64, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(110, 20)
        Me.Label2.TabIndex = 172
        Me.Label2.Text = "储值兑现比例："
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(64, 89)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 20)
        Me.Label1.TabIndex = 171
        Me.Label1.Text = "最大可提现值："
        '
        'txtNote
        '
        Me.txtNote.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtNote.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtNote.EditorForeColor = System.Drawing.Color.Black
        Me.txtNote.EditorLocked = False
        Me.txtNote.EditorMultiLine = True
        Me.txtNote.EditorText = ""
        Me.txtNote.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtNote.EditorValue = CType("", Object)
        Me.txtNote.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtNote.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtNote.LabelForeColor = System.Drawing.Color.Black
        Me.txtNote.LabelText = "备注： "
        Me.txtNote.LabelVisible = True
        Me.txtNote.LabelWidth = 120
        Me.txtNote.Location = New System.Drawing.Point(49, 156)
        Me.txtNote.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtNote.MarkForeColor = System.Drawing.Color.Red
        Me.txtNote.MarkText = ""
        Me.txtNote.MarkWidth = 13
        Me.txtNote.MaxLength = 35
        Me.txtNote.MaxValue = 0.0!
        Me.txtNote.MinValue = 0.0!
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
        'txtTakeOutMoney
        '
        Me.txtTakeOutMoney.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtTakeOutMoney.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtTakeOutMoney.EditorForeColor = System.Drawing.Color.Black
        Me.txtTakeOutMoney.EditorLocked = False
        Me.txtTakeOutMoney.EditorMultiLine = False
        Me.txtTakeOutMoney.EditorText = ""
        Me.txtTakeOutMoney.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtTakeOutMoney.EditorValue = CType("", Object)
        Me.txtTakeOutMoney.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.Number
        Me.txtTakeOutMoney.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTakeOutMoney.LabelForeColor = System.Drawing.Color.Black
        Me.txtTakeOutMoney.LabelText = "提现金额："
        Me.txtTakeOutMoney.LabelVisible = True
        Me.txtTakeOutMoney.LabelWidth = 120
        Me.txtTakeOutMoney.Location = New System.Drawing.Point(49, 59)
        Me.txtTakeOutMoney.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtTakeOutMoney.MarkForeColor = System.Drawing.Color.Red
        Me.txtTakeOutMoney.MarkText = ""
        Me.txtTakeOutMoney.MarkWidth = 13
        Me.txtTakeOutMoney.MaxLength = 0
        Me.txtTakeOutMoney.MaxValue = 0.0!
        Me.txtTakeOutMoney.MinValue = 0.0!
        Me.txtTakeOutMoney.Name = "txtTakeOutMoney"
        Me.txtTakeOutMoney.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTakeOutMoney.NoteForeColor = System.Drawing.Color.Black
        Me.txtTakeOutMoney.NoteLeftIndent = 2
        Me.txtTakeOutMoney.NoteText = ""
        Me.txtTakeOutMoney.NoteVisible = False
        Me.txtTakeOutMoney.NoteWidth = 50
        Me.txtTakeOutMoney.Size = New System.Drawing.Size(423, 28)
        Me.txtTakeOutMoney.TabIndex = 0
        Me.txtTakeOutMoney.TextFormat = ""
        Me.txtTakeOutMoney.TextMultiLine = False
        Me.txtTakeOutMoney.TextWidth = 200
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
        Me.TableLayoutPanel2.TabIndex = 23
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
        'frmStoredValExchangeMoney
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(674, 400)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStoredValExchangeMoney"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "储值换现金"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnClearForm As System.Windows.Forms.Button
    Friend WithEvents btnCheckOut As System.Windows.Forms.Button
    Friend WithEvents chkAutoSendMsg As System.Windows.Forms.CheckBox
    Friend WithEvents btnGetCard As System.Windows.Forms.Button
    Friend WithEvents CtlMemberInfo1 As VIPCardForms.CtlMemberInfo
    Friend WithEvents txtNote As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblMaxAllowMoney As System.Windows.Forms.Label
    Friend WithEvents lblCurRate As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTakeOutMoney As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblUseStoredVal As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
