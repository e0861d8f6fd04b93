<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlobalSetup
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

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
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.CompanyNote = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.WWWAddress = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.EmailAddress = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.AdressLine3 = New System.Windows.Forms.TextBox
        Me.AdressLine2 = New System.Windows.Forms.TextBox
        Me.AdressLine1 = New System.Windows.Forms.TextBox
        Me.PhoneNo = New System.Windows.Forms.TextBox
        Me.CompanyName = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnOpenBigIcon = New System.Windows.Forms.Button
        Me.btnOpenSmallIcon = New System.Windows.Forms.Button
        Me.BigIcon = New System.Windows.Forms.PictureBox
        Me.smallIcon = New System.Windows.Forms.PictureBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.cmdSave = New System.Windows.Forms.Button
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.DataAction2 = New lbDataAccessHelper.lbnDataAccess.DataAction
        Me.DataAction3 = New lbDataAccessHelper.lbnDataAccess.DataAction
        Me.DataAction4 = New lbDataAccessHelper.lbnDataAccess.DataAction
        Me.DataAction5 = New lbDataAccessHelper.lbnDataAccess.DataAction
        Me.AC = New lbDataAccessHelper.lbnDataAccess.DataAction
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.BigIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.smallIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(683, 544)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.CompanyNote)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.WWWAddress)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.EmailAddress)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.AdressLine3)
        Me.TabPage1.Controls.Add(Me.AdressLine2)
        Me.TabPage1.Controls.Add(Me.AdressLine1)
        Me.TabPage1.Controls.Add(Me.PhoneNo)
        Me.TabPage1.Controls.Add(Me.CompanyName)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.btnOpenBigIcon)
        Me.TabPage1.Controls.Add(Me.btnOpenSmallIcon)
        Me.TabPage1.Controls.Add(Me.BigIcon)
        Me.TabPage1.Controls.Add(Me.smallIcon)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(675, 518)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "基本参数设置"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'CompanyNote
        '
        Me.CompanyNote.Location = New System.Drawing.Point(165, 189)
        Me.CompanyNote.Multiline = True
        Me.CompanyNote.Name = "CompanyNote"
        Me.CompanyNote.Size = New System.Drawing.Size(383, 77)
        Me.CompanyNote.TabIndex = 23
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(38, 192)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(95, 12)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "公司/店铺简介："
        '
        'WWWAddress
        '
        Me.WWWAddress.Location = New System.Drawing.Point(165, 162)
        Me.WWWAddress.Name = "WWWAddress"
        Me.WWWAddress.Size = New System.Drawing.Size(383, 21)
        Me.WWWAddress.TabIndex = 21
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(38, 165)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(65, 12)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "公司网址："
        '
        'EmailAddress
        '
        Me.EmailAddress.Location = New System.Drawing.Point(165, 138)
        Me.EmailAddress.Name = "EmailAddress"
        Me.EmailAddress.Size = New System.Drawing.Size(383, 21)
        Me.EmailAddress.TabIndex = 19
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(38, 141)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 12)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "邮箱地址："
        '
        'AdressLine3
        '
        Me.AdressLine3.Location = New System.Drawing.Point(165, 114)
        Me.AdressLine3.Name = "AdressLine3"
        Me.AdressLine3.Size = New System.Drawing.Size(383, 21)
        Me.AdressLine3.TabIndex = 17
        '
        'AdressLine2
        '
        Me.AdressLine2.Location = New System.Drawing.Point(165, 90)
        Me.AdressLine2.Name = "AdressLine2"
        Me.AdressLine2.Size = New System.Drawing.Size(383, 21)
        Me.AdressLine2.TabIndex = 16
        '
        'AdressLine1
        '
        Me.AdressLine1.Location = New System.Drawing.Point(165, 66)
        Me.AdressLine1.Name = "AdressLine1"
        Me.AdressLine1.Size = New System.Drawing.Size(383, 21)
        Me.AdressLine1.TabIndex = 15
        '
        'PhoneNo
        '
        Me.PhoneNo.Location = New System.Drawing.Point(165, 42)
        Me.PhoneNo.Name = "PhoneNo"
        Me.PhoneNo.Size = New System.Drawing.Size(383, 21)
        Me.PhoneNo.TabIndex = 14
        '
        'CompanyName
        '
        Me.CompanyName.Location = New System.Drawing.Point(165, 18)
        Me.CompanyName.Name = "CompanyName"
        Me.CompanyName.Size = New System.Drawing.Size(383, 21)
        Me.CompanyName.TabIndex = 13
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(38, 117)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(83, 12)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "详细地址行3："
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(38, 93)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(83, 12)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "详细地址行2："
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(38, 69)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(83, 12)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "详细地址行1："
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(38, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 12)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "联系电话："
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(38, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 12)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "公司/店铺名称："
        '
        'btnOpenBigIcon
        '
        Me.btnOpenBigIcon.Location = New System.Drawing.Point(126, 306)
        Me.btnOpenBigIcon.Name = "btnOpenBigIcon"
        Me.btnOpenBigIcon.Size = New System.Drawing.Size(36, 28)
        Me.btnOpenBigIcon.TabIndex = 7
        Me.btnOpenBigIcon.TabStop = False
        Me.btnOpenBigIcon.Text = "..."
        Me.btnOpenBigIcon.UseVisualStyleBackColor = True
        '
        'btnOpenSmallIcon
        '
        Me.btnOpenSmallIcon.Location = New System.Drawing.Point(127, 271)
        Me.btnOpenSmallIcon.Name = "btnOpenSmallIcon"
        Me.btnOpenSmallIcon.Size = New System.Drawing.Size(35, 28)
        Me.btnOpenSmallIcon.TabIndex = 6
        Me.btnOpenSmallIcon.TabStop = False
        Me.btnOpenSmallIcon.Text = "..."
        Me.btnOpenSmallIcon.UseVisualStyleBackColor = True
        '
        'BigIcon
        '
        Me.BigIcon.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BigIcon.Location = New System.Drawing.Point(165, 306)
        Me.BigIcon.Name = "BigIcon"
        Me.BigIcon.Size = New System.Drawing.Size(129, 107)
        Me.BigIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.BigIcon.TabIndex = 5
        Me.BigIcon.TabStop = False
        '
        'smallIcon
        '
        Me.smallIcon.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.smallIcon.Location = New System.Drawing.Point(165, 276)
        Me.smallIcon.Name = "smallIcon"
        Me.smallIcon.Size = New System.Drawing.Size(19, 19)
        Me.smallIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.smallIcon.TabIndex = 4
        Me.smallIcon.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(41, 293)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "大图标："
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(41, 271)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "小图标："
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.cmdSave, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 478)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(669, 37)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(298, 3)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(72, 28)
        Me.cmdSave.TabIndex = 8
        Me.cmdSave.Text = "保存"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(675, 518)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "高级参数设置"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.DataAction2, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 478)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(669, 37)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TableLayoutPanel4)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(675, 518)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "系统外观设置"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 3
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.DataAction3, 1, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 481)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(675, 37)
        Me.TableLayoutPanel4.TabIndex = 1
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.TableLayoutPanel5)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(675, 518)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "打印设置"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 3
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.DataAction4, 1, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 481)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(675, 37)
        Me.TableLayoutPanel5.TabIndex = 1
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.TableLayoutPanel6)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(675, 518)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "IC卡功能设置"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 3
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.DataAction5, 1, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(0, 481)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(675, 37)
        Me.TableLayoutPanel6.TabIndex = 1
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(675, 518)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "优惠活动设置"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.AC, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 481)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(675, 37)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'DataAction2
        '
        Me.DataAction2.Location = New System.Drawing.Point(298, 3)
        Me.DataAction2.Name = "DataAction2"
        Me.DataAction2.OnlyOneButtonMode = True
        Me.DataAction2.Size = New System.Drawing.Size(72, 28)
        Me.DataAction2.TabIndex = 58
        '
        'DataAction3
        '
        Me.DataAction3.Location = New System.Drawing.Point(301, 3)
        Me.DataAction3.Name = "DataAction3"
        Me.DataAction3.OnlyOneButtonMode = True
        Me.DataAction3.Size = New System.Drawing.Size(72, 28)
        Me.DataAction3.TabIndex = 58
        '
        'DataAction4
        '
        Me.DataAction4.Location = New System.Drawing.Point(301, 3)
        Me.DataAction4.Name = "DataAction4"
        Me.DataAction4.OnlyOneButtonMode = True
        Me.DataAction4.Size = New System.Drawing.Size(72, 28)
        Me.DataAction4.TabIndex = 58
        '
        'DataAction5
        '
        Me.DataAction5.Location = New System.Drawing.Point(301, 3)
        Me.DataAction5.Name = "DataAction5"
        Me.DataAction5.OnlyOneButtonMode = True
        Me.DataAction5.Size = New System.Drawing.Size(72, 28)
        Me.DataAction5.TabIndex = 58
        '
        'AC
        '
        Me.AC.Location = New System.Drawing.Point(301, 3)
        Me.AC.Name = "AC"
        Me.AC.OnlyOneButtonMode = True
        Me.AC.Size = New System.Drawing.Size(72, 28)
        Me.AC.TabIndex = 58
        '
        'frmGlobalSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(683, 544)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "frmGlobalSetup"
        Me.TabText = "frmGlobalSetup"
        Me.Text = "frmGlobalSetup"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.BigIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.smallIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AC As lbDataAccessHelper.lbnDataAccess.DataAction
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DataAction2 As lbDataAccessHelper.lbnDataAccess.DataAction
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DataAction3 As lbDataAccessHelper.lbnDataAccess.DataAction
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DataAction4 As lbDataAccessHelper.lbnDataAccess.DataAction
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DataAction5 As lbDataAccessHelper.lbnDataAccess.DataAction
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BigIcon As System.Windows.Forms.PictureBox
    Friend WithEvents smallIcon As System.Windows.Forms.PictureBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents AdressLine3 As System.Windows.Forms.TextBox
    Friend WithEvents AdressLine2 As System.Windows.Forms.TextBox
    Friend WithEvents AdressLine1 As System.Windows.Forms.TextBox
    Friend WithEvents PhoneNo As System.Windows.Forms.TextBox
    Friend WithEvents CompanyName As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnOpenBigIcon As System.Windows.Forms.Button
    Friend WithEvents btnOpenSmallIcon As System.Windows.Forms.Button
    Friend WithEvents WWWAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents EmailAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CompanyNote As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
End Class
