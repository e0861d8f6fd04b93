Namespace lbDrawEngine.dorteVel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptShapeProperties
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdApply As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents InnerCtl_1 As lbDrawEngine.InnerCtl_Common
    Friend WithEvents InnerCtl_2 As lbDrawEngine.InnerCtl_TextBox
    Friend WithEvents InnerCtl_4 As lbDrawEngine.InnerCtl_Border
    Friend WithEvents InnerCtl_3 As lbDrawEngine.InnerCtl_Fill
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage

#Region " Windows 窗体设计器生成的代码 "

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdApply = New System.Windows.Forms.Button
        Me.cmdExit = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.InnerCtl_1 = New lbDrawEngine.InnerCtl_Common
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.InnerCtl_2 = New lbDrawEngine.InnerCtl_TextBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.InnerCtl_3 = New lbDrawEngine.InnerCtl_Fill
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.InnerCtl_4 = New lbDrawEngine.InnerCtl_Border
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(128, 264)
        Me.cmdOK.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(77, 25)
        Me.cmdOK.TabIndex = 10
        Me.cmdOK.Text = "确定"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdApply
        '
        Me.cmdApply.Location = New System.Drawing.Point(213, 264)
        Me.cmdApply.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.Size = New System.Drawing.Size(71, 25)
        Me.cmdApply.TabIndex = 11
        Me.cmdApply.Text = "应用"
        Me.cmdApply.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(292, 264)
        Me.cmdExit.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(69, 25)
        Me.cmdExit.TabIndex = 12
        Me.cmdExit.Text = "取消"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(366, 258)
        Me.TabControl1.TabIndex = 18
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.InnerCtl_1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(358, 231)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Common"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'InnerCtl_1
        '
        Me.InnerCtl_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InnerCtl_1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InnerCtl_1.Location = New System.Drawing.Point(3, 3)
        Me.InnerCtl_1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.InnerCtl_1.Name = "InnerCtl_1"
        Me.InnerCtl_1.Size = New System.Drawing.Size(352, 225)
        Me.InnerCtl_1.TabIndex = 14
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.InnerCtl_2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 23)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(358, 231)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "TextBox"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'InnerCtl_2
        '
        Me.InnerCtl_2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InnerCtl_2.Location = New System.Drawing.Point(7, 6)
        Me.InnerCtl_2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.InnerCtl_2.Name = "InnerCtl_2"
        Me.InnerCtl_2.Size = New System.Drawing.Size(290, 138)
        Me.InnerCtl_2.TabIndex = 15
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.InnerCtl_3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 23)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(358, 231)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Fill"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'InnerCtl_3
        '
        Me.InnerCtl_3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InnerCtl_3.Location = New System.Drawing.Point(1, 3)
        Me.InnerCtl_3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.InnerCtl_3.Name = "InnerCtl_3"
        Me.InnerCtl_3.Size = New System.Drawing.Size(279, 164)
        Me.InnerCtl_3.TabIndex = 17
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.InnerCtl_4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 23)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(358, 231)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Border"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'InnerCtl_4
        '
        Me.InnerCtl_4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InnerCtl_4.Location = New System.Drawing.Point(5, 5)
        Me.InnerCtl_4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.InnerCtl_4.Name = "InnerCtl_4"
        Me.InnerCtl_4.Size = New System.Drawing.Size(291, 164)
        Me.InnerCtl_4.TabIndex = 16
        '
        'frmRptShapeProperties
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(366, 297)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me.cmdOK)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptShapeProperties"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "属性对话框"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
End Namespace
