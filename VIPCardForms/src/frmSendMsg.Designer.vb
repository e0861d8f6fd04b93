<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSendMsg
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent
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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.lblPhoneNos = New System.Windows.Forms.Label
        Me.txtPhoneNos = New System.Windows.Forms.TextBox
        Me.lblContent = New System.Windows.Forms.Label
        Me.txtContent = New System.Windows.Forms.TextBox
        Me.btnSelectTemplate = New System.Windows.Forms.Button
        Me.btnSend = New System.Windows.Forms.Button
        Me.grd = New beldeLio.NetGrid
        Me.CtlDataNavigate1 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Size = New System.Drawing.Size(640, 440)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'TabPage1
        '
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "发送短信"
        '
        'TabPage2
        '
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "发送记录"
        '
        'lblPhoneNos
        '
        Me.lblPhoneNos.Location = New System.Drawing.Point(12, 14)
        Me.lblPhoneNos.Size = New System.Drawing.Size(200, 12)
        Me.lblPhoneNos.Name = "lblPhoneNos"
        Me.lblPhoneNos.Text = "接收手机号码（逗号分隔）："
        Me.lblPhoneNos.AutoSize = True
        '
        'txtPhoneNos
        '
        Me.txtPhoneNos.Location = New System.Drawing.Point(12, 32)
        Me.txtPhoneNos.Size = New System.Drawing.Size(600, 90)
        Me.txtPhoneNos.Name = "txtPhoneNos"
        Me.txtPhoneNos.TabIndex = 3
        Me.txtPhoneNos.Multiline = True
        Me.txtPhoneNos.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'lblContent
        '
        Me.lblContent.Location = New System.Drawing.Point(12, 134)
        Me.lblContent.Size = New System.Drawing.Size(100, 12)
        Me.lblContent.Name = "lblContent"
        Me.lblContent.Text = "短信内容："
        Me.lblContent.AutoSize = True
        '
        'txtContent
        '
        Me.txtContent.Location = New System.Drawing.Point(12, 152)
        Me.txtContent.Size = New System.Drawing.Size(600, 160)
        Me.txtContent.Name = "txtContent"
        Me.txtContent.TabIndex = 4
        Me.txtContent.Multiline = True
        Me.txtContent.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'btnSelectTemplate
        '
        Me.btnSelectTemplate.Location = New System.Drawing.Point(12, 324)
        Me.btnSelectTemplate.Size = New System.Drawing.Size(110, 26)
        Me.btnSelectTemplate.Name = "btnSelectTemplate"
        Me.btnSelectTemplate.TabIndex = 5
        Me.btnSelectTemplate.Text = "选择模板..."
        '
        'btnSend
        '
        Me.btnSend.Location = New System.Drawing.Point(512, 324)
        Me.btnSend.Size = New System.Drawing.Size(100, 26)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.TabIndex = 6
        Me.btnSend.Text = "发送"
        '
        'grd
        '
        Me.grd.Name = "grd"
        Me.grd.TabIndex = 7
        Me.grd.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grd.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'CtlDataNavigate1
        '
        Me.CtlDataNavigate1.Name = "CtlDataNavigate1"
        Me.CtlDataNavigate1.TabIndex = 8
        Me.CtlDataNavigate1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate1.Height = 26
        '
        'frmSendMsg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 440)
        Me.TabPage2.Controls.Add(Me.grd)
        Me.TabPage2.Controls.Add(Me.CtlDataNavigate1)
        Me.TabPage1.Controls.Add(Me.btnSend)
        Me.TabPage1.Controls.Add(Me.btnSelectTemplate)
        Me.TabPage1.Controls.Add(Me.txtContent)
        Me.TabPage1.Controls.Add(Me.lblContent)
        Me.TabPage1.Controls.Add(Me.txtPhoneNos)
        Me.TabPage1.Controls.Add(Me.lblPhoneNos)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.Controls.Add(Me.TabControl1)
        Me.TabText = "发送短信"
        Me.Name = "frmSendMsg"
        Me.Text = "发送短信"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lblPhoneNos As System.Windows.Forms.Label
    Friend WithEvents txtPhoneNos As System.Windows.Forms.TextBox
    Friend WithEvents lblContent As System.Windows.Forms.Label
    Friend WithEvents txtContent As System.Windows.Forms.TextBox
    Friend WithEvents btnSelectTemplate As System.Windows.Forms.Button
    Friend WithEvents btnSend As System.Windows.Forms.Button
    Friend WithEvents grd As beldeLio.NetGrid
    Friend WithEvents CtlDataNavigate1 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
End Class
