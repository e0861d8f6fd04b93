<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTermsPayment_Rejected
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
        Me.lblCard_Remain_Amount = New System.Windows.Forms.Label
        Me.lblRemainMoney2_4 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.txtMoneyPay2_4 = New System.Windows.Forms.TextBox
        Me.lblRemainMoney1 = New System.Windows.Forms.Label
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblActualAmount = New System.Windows.Forms.Label
        Me.PanelMid = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.PanelFirst = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.PanelMid.SuspendLayout()
        Me.PanelFirst.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblCard_Remain_Amount
        '
        Me.lblCard_Remain_Amount.AutoSize = True
        Me.lblCard_Remain_Amount.ForeColor = System.Drawing.Color.Red
        Me.lblCard_Remain_Amount.Location = New System.Drawing.Point(208, 8)
        Me.lblCard_Remain_Amount.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblCard_Remain_Amount.Name = "lblCard_Remain_Amount"
        Me.lblCard_Remain_Amount.Size = New System.Drawing.Size(88, 16)
        Me.lblCard_Remain_Amount.TabIndex = 14
        Me.lblCard_Remain_Amount.Text = "找零金额："
        '
        'lblRemainMoney2_4
        '
        Me.lblRemainMoney2_4.AutoSize = True
        Me.lblRemainMoney2_4.ForeColor = System.Drawing.Color.Red
        Me.lblRemainMoney2_4.Location = New System.Drawing.Point(208, 48)
        Me.lblRemainMoney2_4.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblRemainMoney2_4.Name = "lblRemainMoney2_4"
        Me.lblRemainMoney2_4.Size = New System.Drawing.Size(88, 16)
        Me.lblRemainMoney2_4.TabIndex = 13
        Me.lblRemainMoney2_4.Text = "找零金额："
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(31, 48)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(136, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "余额存入储值卡："
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(289, 353)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(133, 41)
        Me.btnCancel.TabIndex = 22
        Me.btnCancel.Text = "关闭"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(145, 353)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(133, 41)
        Me.btnOK.TabIndex = 21
        Me.btnOK.Text = "马上结算"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'txtMoneyPay2_4
        '
        Me.txtMoneyPay2_4.Location = New System.Drawing.Point(208, 6)
        Me.txtMoneyPay2_4.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.txtMoneyPay2_4.Name = "txtMoneyPay2_4"
        Me.txtMoneyPay2_4.Size = New System.Drawing.Size(239, 23)
        Me.txtMoneyPay2_4.TabIndex = 0
        '
        'lblRemainMoney1
        '
        Me.lblRemainMoney1.AutoSize = True
        Me.lblRemainMoney1.ForeColor = System.Drawing.Color.Red
        Me.lblRemainMoney1.Location = New System.Drawing.Point(208, 50)
        Me.lblRemainMoney1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblRemainMoney1.Name = "lblRemainMoney1"
        Me.lblRemainMoney1.Size = New System.Drawing.Size(88, 16)
        Me.lblRemainMoney1.TabIndex = 13
        Me.lblRemainMoney1.Text = "找零金额："
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(284, 31)
        Me.RadioButton2.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(86, 18)
        Me.RadioButton2.TabIndex = 6
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "退现金(F2)"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(39, 50)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 16)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "退款后卡余额："
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(81, 31)
        Me.RadioButton1.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(110, 18)
        Me.RadioButton1.TabIndex = 5
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "存入储值卡(F1)"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(108, 21)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 16)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "应退金额："
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(55, 8)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "当前卡余额："
        '
        'lblActualAmount
        '
        Me.lblActualAmount.AutoSize = True
        Me.lblActualAmount.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActualAmount.ForeColor = System.Drawing.Color.Red
        Me.lblActualAmount.Location = New System.Drawing.Point(244, 21)
        Me.lblActualAmount.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblActualAmount.Name = "lblActualAmount"
        Me.lblActualAmount.Size = New System.Drawing.Size(88, 16)
        Me.lblActualAmount.TabIndex = 23
        Me.lblActualAmount.Text = "找零金额："
        '
        'PanelMid
        '
        Me.PanelMid.Controls.Add(Me.lblRemainMoney2_4)
        Me.PanelMid.Controls.Add(Me.Label4)
        Me.PanelMid.Controls.Add(Me.Label5)
        Me.PanelMid.Controls.Add(Me.txtMoneyPay2_4)
        Me.PanelMid.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelMid.Location = New System.Drawing.Point(36, 162)
        Me.PanelMid.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.PanelMid.Name = "PanelMid"
        Me.PanelMid.Size = New System.Drawing.Size(471, 92)
        Me.PanelMid.TabIndex = 17
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(39, 13)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(121, 16)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "实退金额 (F6)："
        '
        'PanelFirst
        '
        Me.PanelFirst.Controls.Add(Me.lblCard_Remain_Amount)
        Me.PanelFirst.Controls.Add(Me.lblRemainMoney1)
        Me.PanelFirst.Controls.Add(Me.Label1)
        Me.PanelFirst.Controls.Add(Me.Label3)
        Me.PanelFirst.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelFirst.Location = New System.Drawing.Point(36, 62)
        Me.PanelFirst.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.PanelFirst.Name = "PanelFirst"
        Me.PanelFirst.Size = New System.Drawing.Size(471, 92)
        Me.PanelFirst.TabIndex = 16
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Location = New System.Drawing.Point(36, 266)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.GroupBox1.Size = New System.Drawing.Size(471, 74)
        Me.GroupBox1.TabIndex = 19
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "选择退款方式"
        '
        'frmTermsPayment_Rejected
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(539, 410)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblActualAmount)
        Me.Controls.Add(Me.PanelMid)
        Me.Controls.Add(Me.PanelFirst)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTermsPayment_Rejected"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "退款结算"
        Me.PanelMid.ResumeLayout(False)
        Me.PanelMid.PerformLayout()
        Me.PanelFirst.ResumeLayout(False)
        Me.PanelFirst.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCard_Remain_Amount As System.Windows.Forms.Label
    Friend WithEvents lblRemainMoney2_4 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtMoneyPay2_4 As System.Windows.Forms.TextBox
    Friend WithEvents lblRemainMoney1 As System.Windows.Forms.Label
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblActualAmount As System.Windows.Forms.Label
    Friend WithEvents PanelMid As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PanelFirst As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
