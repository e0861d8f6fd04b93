<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class lbfrmSetProgramLogon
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.gbConn = New System.Windows.Forms.GroupBox
        Me.lblDefaultDB = New System.Windows.Forms.Label
        Me.txtInitDatabase = New System.Windows.Forms.TextBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.txtUserID = New System.Windows.Forms.TextBox
        Me.txtServer = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.gbOthers = New System.Windows.Forms.GroupBox
        Me.txtScalaViewPostfix = New System.Windows.Forms.TextBox
        Me.lblScalaViewPostfix = New System.Windows.Forms.Label
        Me.txtInitDB2 = New System.Windows.Forms.TextBox
        Me.txtPwd2 = New System.Windows.Forms.TextBox
        Me.txtUser2 = New System.Windows.Forms.TextBox
        Me.txtServer2 = New System.Windows.Forms.TextBox
        Me.lblInitDB2 = New System.Windows.Forms.Label
        Me.lblPwd2 = New System.Windows.Forms.Label
        Me.lblUser2 = New System.Windows.Forms.Label
        Me.lblServer2 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        Me.gbConn.SuspendLayout()
        Me.gbOthers.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(231, 373)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(170, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(79, 23)
        Me.OK_Button.TabIndex = 1
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(88, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(78, 23)
        Me.Cancel_Button.TabIndex = 2
        Me.Cancel_Button.Text = "Cancel"
        '
        'gbConn
        '
        Me.gbConn.Controls.Add(Me.lblDefaultDB)
        Me.gbConn.Controls.Add(Me.txtInitDatabase)
        Me.gbConn.Controls.Add(Me.txtPassword)
        Me.gbConn.Controls.Add(Me.txtUserID)
        Me.gbConn.Controls.Add(Me.txtServer)
        Me.gbConn.Controls.Add(Me.Label4)
        Me.gbConn.Controls.Add(Me.Label3)
        Me.gbConn.Controls.Add(Me.Label2)
        Me.gbConn.Controls.Add(Me.Label1)
        Me.gbConn.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbConn.Location = New System.Drawing.Point(12, 12)
        Me.gbConn.Name = "gbConn"
        Me.gbConn.Size = New System.Drawing.Size(384, 173)
        Me.gbConn.TabIndex = 0
        Me.gbConn.TabStop = False
        Me.gbConn.Text = "Connection"
        '
        'lblDefaultDB
        '
        Me.lblDefaultDB.AutoSize = True
        Me.lblDefaultDB.Location = New System.Drawing.Point(24, 144)
        Me.lblDefaultDB.Name = "lblDefaultDB"
        Me.lblDefaultDB.Size = New System.Drawing.Size(112, 14)
        Me.lblDefaultDB.TabIndex = 4
        Me.lblDefaultDB.Text = "Default dabase :"
        '
        'txtInitDatabase
        '
        Me.txtInitDatabase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInitDatabase.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInitDatabase.Location = New System.Drawing.Point(146, 111)
        Me.txtInitDatabase.Name = "txtInitDatabase"
        Me.txtInitDatabase.Size = New System.Drawing.Size(210, 22)
        Me.txtInitDatabase.TabIndex = 3
        '
        'txtPassword
        '
        Me.txtPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPassword.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.Location = New System.Drawing.Point(146, 84)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(210, 22)
        Me.txtPassword.TabIndex = 2
        '
        'txtUserID
        '
        Me.txtUserID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUserID.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserID.Location = New System.Drawing.Point(146, 57)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(210, 22)
        Me.txtUserID.TabIndex = 1
        '
        'txtServer
        '
        Me.txtServer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtServer.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtServer.Location = New System.Drawing.Point(146, 30)
        Me.txtServer.Name = "txtServer"
        Me.txtServer.Size = New System.Drawing.Size(210, 22)
        Me.txtServer.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(24, 114)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(98, 14)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Init Database:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(24, 86)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 14)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Password: "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(24, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 14)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "User ID:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Server:"
        '
        'gbOthers
        '
        Me.gbOthers.Controls.Add(Me.txtScalaViewPostfix)
        Me.gbOthers.Controls.Add(Me.lblScalaViewPostfix)
        Me.gbOthers.Controls.Add(Me.txtInitDB2)
        Me.gbOthers.Controls.Add(Me.txtPwd2)
        Me.gbOthers.Controls.Add(Me.txtUser2)
        Me.gbOthers.Controls.Add(Me.txtServer2)
        Me.gbOthers.Controls.Add(Me.lblInitDB2)
        Me.gbOthers.Controls.Add(Me.lblPwd2)
        Me.gbOthers.Controls.Add(Me.lblUser2)
        Me.gbOthers.Controls.Add(Me.lblServer2)
        Me.gbOthers.Location = New System.Drawing.Point(12, 200)
        Me.gbOthers.Name = "gbOthers"
        Me.gbOthers.Size = New System.Drawing.Size(386, 161)
        Me.gbOthers.TabIndex = 1
        Me.gbOthers.TabStop = False
        Me.gbOthers.Text = "Others"
        '
        'txtScalaViewPostfix
        '
        Me.txtScalaViewPostfix.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtScalaViewPostfix.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScalaViewPostfix.Location = New System.Drawing.Point(149, 124)
        Me.txtScalaViewPostfix.Name = "txtScalaViewPostfix"
        Me.txtScalaViewPostfix.Size = New System.Drawing.Size(210, 22)
        Me.txtScalaViewPostfix.TabIndex = 12
        '
        'lblScalaViewPostfix
        '
        Me.lblScalaViewPostfix.AutoSize = True
        Me.lblScalaViewPostfix.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScalaViewPostfix.Location = New System.Drawing.Point(27, 127)
        Me.lblScalaViewPostfix.Name = "lblScalaViewPostfix"
        Me.lblScalaViewPostfix.Size = New System.Drawing.Size(105, 14)
        Me.lblScalaViewPostfix.TabIndex = 13
        Me.lblScalaViewPostfix.Text = "ScalaViewProfix"
        '
        'txtInitDB2
        '
        Me.txtInitDB2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInitDB2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInitDB2.Location = New System.Drawing.Point(149, 96)
        Me.txtInitDB2.Name = "txtInitDB2"
        Me.txtInitDB2.Size = New System.Drawing.Size(210, 22)
        Me.txtInitDB2.TabIndex = 10
        '
        'txtPwd2
        '
        Me.txtPwd2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPwd2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPwd2.Location = New System.Drawing.Point(149, 70)
        Me.txtPwd2.Name = "txtPwd2"
        Me.txtPwd2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPwd2.Size = New System.Drawing.Size(210, 22)
        Me.txtPwd2.TabIndex = 9
        '
        'txtUser2
        '
        Me.txtUser2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUser2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUser2.Location = New System.Drawing.Point(149, 43)
        Me.txtUser2.Name = "txtUser2"
        Me.txtUser2.Size = New System.Drawing.Size(210, 22)
        Me.txtUser2.TabIndex = 7
        '
        'txtServer2
        '
        Me.txtServer2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtServer2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtServer2.Location = New System.Drawing.Point(149, 15)
        Me.txtServer2.Name = "txtServer2"
        Me.txtServer2.Size = New System.Drawing.Size(210, 22)
        Me.txtServer2.TabIndex = 5
        '
        'lblInitDB2
        '
        Me.lblInitDB2.AutoSize = True
        Me.lblInitDB2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInitDB2.Location = New System.Drawing.Point(27, 99)
        Me.lblInitDB2.Name = "lblInitDB2"
        Me.lblInitDB2.Size = New System.Drawing.Size(106, 14)
        Me.lblInitDB2.TabIndex = 11
        Me.lblInitDB2.Text = "Init Database2:"
        '
        'lblPwd2
        '
        Me.lblPwd2.AutoSize = True
        Me.lblPwd2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPwd2.Location = New System.Drawing.Point(27, 72)
        Me.lblPwd2.Name = "lblPwd2"
        Me.lblPwd2.Size = New System.Drawing.Size(86, 14)
        Me.lblPwd2.TabIndex = 8
        Me.lblPwd2.Text = "Password2: "
        '
        'lblUser2
        '
        Me.lblUser2.AutoSize = True
        Me.lblUser2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUser2.Location = New System.Drawing.Point(27, 44)
        Me.lblUser2.Name = "lblUser2"
        Me.lblUser2.Size = New System.Drawing.Size(67, 14)
        Me.lblUser2.TabIndex = 6
        Me.lblUser2.Text = "User2 ID:"
        '
        'lblServer2
        '
        Me.lblServer2.AutoSize = True
        Me.lblServer2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblServer2.Location = New System.Drawing.Point(27, 17)
        Me.lblServer2.Name = "lblServer2"
        Me.lblServer2.Size = New System.Drawing.Size(61, 14)
        Me.lblServer2.TabIndex = 4
        Me.lblServer2.Text = "Server2:"
        '
        'lbfrmSetProgramLogon
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(413, 414)
        Me.Controls.Add(Me.gbOthers)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.gbConn)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "lbfrmSetProgramLogon"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Connection Information"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.gbConn.ResumeLayout(False)
        Me.gbConn.PerformLayout()
        Me.gbOthers.ResumeLayout(False)
        Me.gbOthers.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents gbConn As System.Windows.Forms.GroupBox
    Friend WithEvents lblDefaultDB As System.Windows.Forms.Label
    Friend WithEvents txtInitDatabase As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents txtServer As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents gbOthers As System.Windows.Forms.GroupBox
    Friend WithEvents txtScalaViewPostfix As System.Windows.Forms.TextBox
    Friend WithEvents lblScalaViewPostfix As System.Windows.Forms.Label
    Friend WithEvents txtInitDB2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPwd2 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser2 As System.Windows.Forms.TextBox
    Friend WithEvents txtServer2 As System.Windows.Forms.TextBox
    Friend WithEvents lblInitDB2 As System.Windows.Forms.Label
    Friend WithEvents lblPwd2 As System.Windows.Forms.Label
    Friend WithEvents lblUser2 As System.Windows.Forms.Label
    Friend WithEvents lblServer2 As System.Windows.Forms.Label

End Class
