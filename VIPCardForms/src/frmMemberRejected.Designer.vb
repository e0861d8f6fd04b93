<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemberRejected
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
        Me.btnClearForm = New System.Windows.Forms.Button
        Me.btnCheckOut = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.chkAutoSendMsg = New System.Windows.Forms.CheckBox
        Me.chkAutoPrint = New System.Windows.Forms.CheckBox
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnOpenMoneyBox = New System.Windows.Forms.Button
        Me.btnGetCard = New System.Windows.Forms.Button
        Me.grdDetail = New beldeLio.NetGrid
        Me.grdOrderHead = New beldeLio.NetGrid
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlDataNavigate1 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
        Me.CtlMemberInfo1 = New CtlMemberInfo
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClearForm
        '
        Me.btnClearForm.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnClearForm.Location = New System.Drawing.Point(418, 3)
        Me.btnClearForm.Name = "btnClearForm"
        Me.btnClearForm.Size = New System.Drawing.Size(74, 29)
        Me.btnClearForm.TabIndex = 8
        Me.btnClearForm.Text = "清空(F3)"
        '
        'btnCheckOut
        '
        Me.btnCheckOut.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCheckOut.Location = New System.Drawing.Point(578, 3)
        Me.btnCheckOut.Name = "btnCheckOut"
        Me.btnCheckOut.Size = New System.Drawing.Size(74, 29)
        Me.btnCheckOut.TabIndex = 9
        Me.btnCheckOut.Text = "退货(F4)"
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPrint.CausesValidation = False
        Me.btnPrint.Enabled = False
        Me.btnPrint.Location = New System.Drawing.Point(338, 3)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(74, 29)
        Me.btnPrint.TabIndex = 8
        Me.btnPrint.Text = "打印(F2)"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 8
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 114.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.chkAutoSendMsg, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkAutoPrint, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnExit, 7, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCheckOut, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOpenMoneyBox, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnClearForm, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnGetCard, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPrint, 3, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(407, 419)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(735, 36)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'chkAutoSendMsg
        '
        Me.chkAutoSendMsg.Location = New System.Drawing.Point(4, 3)
        Me.chkAutoSendMsg.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkAutoSendMsg.Name = "chkAutoSendMsg"
        Me.chkAutoSendMsg.Size = New System.Drawing.Size(76, 28)
        Me.chkAutoSendMsg.TabIndex = 10
        Me.chkAutoSendMsg.Text = "发送短信"
        Me.chkAutoSendMsg.UseVisualStyleBackColor = True
        '
        'chkAutoPrint
        '
        Me.chkAutoPrint.Location = New System.Drawing.Point(117, 3)
        Me.chkAutoPrint.Name = "chkAutoPrint"
        Me.chkAutoPrint.Size = New System.Drawing.Size(98, 29)
        Me.chkAutoPrint.TabIndex = 4
        Me.chkAutoPrint.Text = "自动打印小票"
        Me.chkAutoPrint.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnExit.Location = New System.Drawing.Point(658, 3)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(74, 29)
        Me.btnExit.TabIndex = 19
        Me.btnExit.Text = "关闭"
        '
        'btnOpenMoneyBox
        '
        Me.btnOpenMoneyBox.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOpenMoneyBox.Location = New System.Drawing.Point(498, 3)
        Me.btnOpenMoneyBox.Name = "btnOpenMoneyBox"
        Me.btnOpenMoneyBox.Size = New System.Drawing.Size(74, 29)
        Me.btnOpenMoneyBox.TabIndex = 20
        Me.btnOpenMoneyBox.Text = "钱箱(F6)"
        '
        'btnGetCard
        '
        Me.btnGetCard.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnGetCard.Location = New System.Drawing.Point(258, 3)
        Me.btnGetCard.Name = "btnGetCard"
        Me.btnGetCard.Size = New System.Drawing.Size(74, 29)
        Me.btnGetCard.TabIndex = 5
        Me.btnGetCard.Text = "读卡(F1)"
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
        Me.grdDetail.EnableTreeView = False
        Me.grdDetail.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grdDetail.GridID = "NetGrid2"
        Me.grdDetail.ImageList = Nothing
        Me.grdDetail.Location = New System.Drawing.Point(405, 1)
        Me.grdDetail.Margin = New System.Windows.Forms.Padding(1)
        Me.grdDetail.Name = "grdDetail"
        Me.grdDetail.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grdDetail.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grdDetail.SelectionMode = beldeLio.Enums.NetGridSelectionMode.None
        Me.grdDetail.ShowTreeLines = False
        Me.grdDetail.ShowTreeNodeImage = False
        Me.grdDetail.Size = New System.Drawing.Size(739, 414)
        Me.grdDetail.StopValidateGrid = False
        Me.grdDetail.TabIndex = 12
        Me.grdDetail.Zoom = 1.0!
        '
        'grdOrderHead
        '
        Me.grdOrderHead.AllowDrop = True
        Me.grdOrderHead.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grdOrderHead.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grdOrderHead.CurrentColumnIndex = -1
        Me.grdOrderHead.CurrentRowIndex = -1
        Me.grdOrderHead.DefaultDateFormat = "yyyy-MM-dd"
        Me.grdOrderHead.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdOrderHead.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grdOrderHead.EnableTreeView = False
        Me.grdOrderHead.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grdOrderHead.GridID = "NetGrid2"
        Me.grdOrderHead.ImageList = Nothing
        Me.grdOrderHead.Location = New System.Drawing.Point(1, 1)
        Me.grdOrderHead.Margin = New System.Windows.Forms.Padding(1)
        Me.grdOrderHead.Name = "grdOrderHead"
        Me.grdOrderHead.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grdOrderHead.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grdOrderHead.SelectionMode = beldeLio.Enums.NetGridSelectionMode.None
        Me.grdOrderHead.ShowTreeLines = False
        Me.grdOrderHead.ShowTreeNodeImage = False
        Me.grdOrderHead.Size = New System.Drawing.Size(402, 414)
        Me.grdOrderHead.StopValidateGrid = False
        Me.grdOrderHead.TabIndex = 13
        Me.grdOrderHead.Zoom = 1.0!
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 404.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.grdOrderHead, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.grdDetail, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel1, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.CtlMemberInfo1, 1, 2)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 3
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 112.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(1145, 570)
        Me.TableLayoutPanel4.TabIndex = 21
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 282.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.CtlDataNavigate1, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(1, 417)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(402, 40)
        Me.TableLayoutPanel2.TabIndex = 18
        '
        'CtlDataNavigate1
        '
        Me.CtlDataNavigate1.CurPageIndex = 1
        Me.CtlDataNavigate1.DateRangeButtonIdx = 0
        Me.CtlDataNavigate1.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate1.HasDateRangeLtd = False
        Me.CtlDataNavigate1.Location = New System.Drawing.Point(63, 3)
        Me.CtlDataNavigate1.Name = "CtlDataNavigate1"
        Me.CtlDataNavigate1.PageRecCountVisible = False
        Me.CtlDataNavigate1.Size = New System.Drawing.Size(276, 26)
        Me.CtlDataNavigate1.TabIndex = 17
        '
        'CtlMemberInfo1
        '
        Me.CtlMemberInfo1.BackgroudText = "请先刷卡选择会员......"
        Me.CtlMemberInfo1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlMemberInfo1.Location = New System.Drawing.Point(407, 461)
        Me.CtlMemberInfo1.Name = "CtlMemberInfo1"
        Me.CtlMemberInfo1.Size = New System.Drawing.Size(735, 106)
        Me.CtlMemberInfo1.TabIndex = 2
        Me.CtlMemberInfo1.TabStop = False
        '
        'frmMemberRejected
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1145, 570)
        Me.Controls.Add(Me.TableLayoutPanel4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMemberRejected"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "退货"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnClearForm As System.Windows.Forms.Button
    Friend WithEvents btnCheckOut As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkAutoPrint As System.Windows.Forms.CheckBox
    Friend WithEvents btnGetCard As System.Windows.Forms.Button
    Friend WithEvents CtlMemberInfo1 As CtlMemberInfo
    Friend WithEvents grdDetail As beldeLio.NetGrid
    Friend WithEvents grdOrderHead As beldeLio.NetGrid
    Friend WithEvents CtlDataNavigate1 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkAutoSendMsg As System.Windows.Forms.CheckBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnOpenMoneyBox As System.Windows.Forms.Button
End Class
