<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScoreExchangeGift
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
        Me.tblLeft = New System.Windows.Forms.TableLayoutPanel
        Me.tvLeft = New System.Windows.Forms.TreeView
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnClearForm = New System.Windows.Forms.Button
        Me.btnCheckOut = New System.Windows.Forms.Button
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnGetCard = New System.Windows.Forms.Button
        Me.chkAutoSendMsg = New System.Windows.Forms.CheckBox
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.grdDetail = New beldeLio.NetGrid
        Me.CtlMemberInfo1 = New CtlMemberInfo
        Me.tblLeft.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'tblLeft
        '
        Me.tblLeft.ColumnCount = 1
        Me.tblLeft.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblLeft.Controls.Add(Me.tvLeft, 0, 1)
        Me.tblLeft.Controls.Add(Me.Label2, 0, 0)
        Me.tblLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.tblLeft.Location = New System.Drawing.Point(0, 0)
        Me.tblLeft.Name = "tblLeft"
        Me.tblLeft.RowCount = 2
        Me.tblLeft.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tblLeft.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblLeft.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblLeft.Size = New System.Drawing.Size(263, 571)
        Me.tblLeft.TabIndex = 20
        '
        'tvLeft
        '
        Me.tvLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvLeft.Location = New System.Drawing.Point(3, 31)
        Me.tvLeft.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.tvLeft.Name = "tvLeft"
        Me.tvLeft.Size = New System.Drawing.Size(259, 537)
        Me.tvLeft.TabIndex = 17
        Me.tvLeft.TabStop = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(183, 28)
        Me.Label2.TabIndex = 168
        Me.Label2.Text = "请选择兑换礼品"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnClearForm
        '
        Me.btnClearForm.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnClearForm.Location = New System.Drawing.Point(579, 3)
        Me.btnClearForm.Name = "btnClearForm"
        Me.btnClearForm.Size = New System.Drawing.Size(74, 29)
        Me.btnClearForm.TabIndex = 8
        Me.btnClearForm.Text = "清空(F2)"
        '
        'btnCheckOut
        '
        Me.btnCheckOut.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCheckOut.Location = New System.Drawing.Point(659, 3)
        Me.btnCheckOut.Name = "btnCheckOut"
        Me.btnCheckOut.Size = New System.Drawing.Size(74, 29)
        Me.btnCheckOut.TabIndex = 9
        Me.btnCheckOut.Text = "兑换(F3)"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 7
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 172.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnClearForm, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCheckOut, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnGetCard, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkAutoSendMsg, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 428)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(736, 36)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'btnGetCard
        '
        Me.btnGetCard.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnGetCard.Location = New System.Drawing.Point(499, 3)
        Me.btnGetCard.Name = "btnGetCard"
        Me.btnGetCard.Size = New System.Drawing.Size(74, 29)
        Me.btnGetCard.TabIndex = 5
        Me.btnGetCard.Text = "读卡(F1)"
        '
        'chkAutoSendMsg
        '
        Me.chkAutoSendMsg.Location = New System.Drawing.Point(3, 3)
        Me.chkAutoSendMsg.Name = "chkAutoSendMsg"
        Me.chkAutoSendMsg.Size = New System.Drawing.Size(152, 29)
        Me.chkAutoSendMsg.TabIndex = 4
        Me.chkAutoSendMsg.Text = "发送短信"
        Me.chkAutoSendMsg.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.CtlMemberInfo1, 0, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(263, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 104.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(742, 571)
        Me.TableLayoutPanel2.TabIndex = 19
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(736, 419)
        Me.TabControl1.TabIndex = 1
        Me.TabControl1.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(728, 393)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "礼品清单"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.grdDetail, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 387.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(722, 387)
        Me.TableLayoutPanel3.TabIndex = 14
        '
        'grdDetail
        '
        Me.grdDetail.AllowDrop = True
        Me.grdDetail.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grdDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grdDetail.CurrentColumnIndex = -1
        Me.grdDetail.CurrentRowIndex = -1
        Me.grdDetail.DefaultDateFormat = "yyyy-MM-dd"
        Me.grdDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDetail.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grdDetail.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grdDetail.GridID = "NetGrid2"
        Me.grdDetail.ImageList = Nothing
        Me.grdDetail.Location = New System.Drawing.Point(1, 1)
        Me.grdDetail.Margin = New System.Windows.Forms.Padding(1)
        Me.grdDetail.Name = "grdDetail"
        Me.grdDetail.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grdDetail.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grdDetail.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grdDetail.Size = New System.Drawing.Size(720, 385)
        Me.grdDetail.StopValidateGrid = False
        Me.grdDetail.TabIndex = 12
        Me.grdDetail.Zoom = 1.0!
        '
        'CtlMemberInfo1
        '
        Me.CtlMemberInfo1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlMemberInfo1.Location = New System.Drawing.Point(3, 470)
        Me.CtlMemberInfo1.Name = "CtlMemberInfo1"
        Me.CtlMemberInfo1.Size = New System.Drawing.Size(736, 98)
        Me.CtlMemberInfo1.TabIndex = 2
        Me.CtlMemberInfo1.TabStop = False
        '
        'frmScoreExchangeGift
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1005, 571)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.tblLeft)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmScoreExchangeGift"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "积分换礼品"
        Me.tblLeft.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tblLeft As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tvLeft As System.Windows.Forms.TreeView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnClearForm As System.Windows.Forms.Button
    Friend WithEvents btnCheckOut As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkAutoSendMsg As System.Windows.Forms.CheckBox
    Friend WithEvents btnGetCard As System.Windows.Forms.Button
    Friend WithEvents CtlMemberInfo1 As CtlMemberInfo
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grdDetail As beldeLio.NetGrid
End Class
