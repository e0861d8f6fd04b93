<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTermsPaymentSimple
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
        Me.lblRemainMoney5 = New System.Windows.Forms.Label
        Me.txtRepaceTicketPay = New System.Windows.Forms.TextBox
        Me.txtPayment_Other = New System.Windows.Forms.TextBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblRemainMoney2_4 = New System.Windows.Forms.Label
        Me.PanelLast = New System.Windows.Forms.Panel
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtMoneyPay = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RadioButton5 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblActualAmount = New System.Windows.Forms.Label
        Me.PanelMid = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtMoneyPay2_4 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.PanelLast.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.PanelMid.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblRemainMoney5
        '
        Me.lblRemainMoney5.AutoSize = True
        Me.lblRemainMoney5.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemainMoney5.ForeColor = System.Drawing.Color.Red
        Me.lblRemainMoney5.Location = New System.Drawing.Point(148, 106)
        Me.lblRemainMoney5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRemainMoney5.Name = "lblRemainMoney5"
        Me.lblRemainMoney5.Size = New System.Drawing.Size(99, 23)
        Me.lblRemainMoney5.TabIndex = 12
        Me.lblRemainMoney5.Text = "找零金额:"
        '
        'txtRepaceTicketPay
        '
        Me.txtRepaceTicketPay.Location = New System.Drawing.Point(151, 72)
        Me.txtRepaceTicketPay.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtRepaceTicketPay.Name = "txtRepaceTicketPay"
        Me.txtRepaceTicketPay.Size = New System.Drawing.Size(180, 20)
        Me.txtRepaceTicketPay.TabIndex = 4
        '
        'txtPayment_Other
        '
        Me.txtPayment_Other.Location = New System.Drawing.Point(151, 39)
        Me.txtPayment_Other.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtPayment_Other.Name = "txtPayment_Other"
        Me.txtPayment_Other.Size = New System.Drawing.Size(180, 20)
        Me.txtPayment_Other.TabIndex = 3
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(190, 263)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 35)
        Me.btnCancel.TabIndex = 22
        Me.btnCancel.Text = "关闭"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(10, 105)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(127, 28)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "找零金额:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblRemainMoney2_4
        '
        Me.lblRemainMoney2_4.AutoSize = True
        Me.lblRemainMoney2_4.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemainMoney2_4.ForeColor = System.Drawing.Color.Red
        Me.lblRemainMoney2_4.Location = New System.Drawing.Point(147, 39)
        Me.lblRemainMoney2_4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRemainMoney2_4.Name = "lblRemainMoney2_4"
        Me.lblRemainMoney2_4.Size = New System.Drawing.Size(99, 23)
        Me.lblRemainMoney2_4.TabIndex = 13
        Me.lblRemainMoney2_4.Text = "找零金额:"
        '
        'PanelLast
        '
        Me.PanelLast.Controls.Add(Me.lblRemainMoney5)
        Me.PanelLast.Controls.Add(Me.txtRepaceTicketPay)
        Me.PanelLast.Controls.Add(Me.txtPayment_Other)
        Me.PanelLast.Controls.Add(Me.Label10)
        Me.PanelLast.Controls.Add(Me.Label9)
        Me.PanelLast.Controls.Add(Me.Label8)
        Me.PanelLast.Controls.Add(Me.Label6)
        Me.PanelLast.Controls.Add(Me.txtMoneyPay)
        Me.PanelLast.Location = New System.Drawing.Point(9, 37)
        Me.PanelLast.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PanelLast.Name = "PanelLast"
        Me.PanelLast.Size = New System.Drawing.Size(388, 142)
        Me.PanelLast.TabIndex = 18
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(1, 72)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(137, 18)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "代金券支付 (F10):"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(-1, 39)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(138, 18)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "活动优惠 (F9):"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(0, 7)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(137, 18)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "现金支付 (F8):"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtMoneyPay
        '
        Me.txtMoneyPay.Location = New System.Drawing.Point(151, 6)
        Me.txtMoneyPay.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtMoneyPay.Name = "txtMoneyPay"
        Me.txtMoneyPay.Size = New System.Drawing.Size(180, 20)
        Me.txtMoneyPay.TabIndex = 2
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(82, 263)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(100, 35)
        Me.btnOK.TabIndex = 21
        Me.btnOK.Text = "马上结算"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton5)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 189)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox1.Size = New System.Drawing.Size(338, 64)
        Me.GroupBox1.TabIndex = 20
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "选择结算方式"
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(205, 29)
        Me.RadioButton5.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(85, 17)
        Me.RadioButton5.TabIndex = 9
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.Text = "联合支付(5)"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(53, 29)
        Me.RadioButton2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(85, 17)
        Me.RadioButton2.TabIndex = 6
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "现金支付(2)"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(0, 7)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(137, 18)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "实收金额 (F6):"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblActualAmount
        '
        Me.lblActualAmount.AutoSize = True
        Me.lblActualAmount.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActualAmount.ForeColor = System.Drawing.Color.Red
        Me.lblActualAmount.Location = New System.Drawing.Point(159, 9)
        Me.lblActualAmount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblActualAmount.Name = "lblActualAmount"
        Me.lblActualAmount.Size = New System.Drawing.Size(99, 23)
        Me.lblActualAmount.TabIndex = 23
        Me.lblActualAmount.Text = "找零金额:"
        '
        'PanelMid
        '
        Me.PanelMid.Controls.Add(Me.lblRemainMoney2_4)
        Me.PanelMid.Controls.Add(Me.Label4)
        Me.PanelMid.Controls.Add(Me.Label5)
        Me.PanelMid.Controls.Add(Me.txtMoneyPay2_4)
        Me.PanelMid.Location = New System.Drawing.Point(409, 37)
        Me.PanelMid.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PanelMid.Name = "PanelMid"
        Me.PanelMid.Size = New System.Drawing.Size(388, 97)
        Me.PanelMid.TabIndex = 17
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(10, 39)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(127, 23)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "找零金额:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtMoneyPay2_4
        '
        Me.txtMoneyPay2_4.Location = New System.Drawing.Point(151, 6)
        Me.txtMoneyPay2_4.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtMoneyPay2_4.Name = "txtMoneyPay2_4"
        Me.txtMoneyPay2_4.Size = New System.Drawing.Size(180, 20)
        Me.txtMoneyPay2_4.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(14, 9)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(137, 23)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "应付金额:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmTermsPaymentSimple
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(873, 309)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.PanelLast)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblActualAmount)
        Me.Controls.Add(Me.PanelMid)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTermsPaymentSimple"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "消费结算"
        Me.PanelLast.ResumeLayout(False)
        Me.PanelLast.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.PanelMid.ResumeLayout(False)
        Me.PanelMid.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblRemainMoney5 As System.Windows.Forms.Label
    Friend WithEvents txtRepaceTicketPay As System.Windows.Forms.TextBox
    Friend WithEvents txtPayment_Other As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblRemainMoney2_4 As System.Windows.Forms.Label
    Friend WithEvents PanelLast As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtMoneyPay As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents lblActualAmount As System.Windows.Forms.Label
    Friend WithEvents PanelMid As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtMoneyPay2_4 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents Label5 As System.Windows.Forms.Label
End Class
