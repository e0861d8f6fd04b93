<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InnerCtl_Fill
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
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
        Me.cmdFillColor = New System.Windows.Forms.Button
        Me.txtFillColor = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.fillOPt1 = New System.Windows.Forms.RadioButton
        Me.fillOPt2 = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdForeColor = New System.Windows.Forms.Button
        Me.txtForeColor = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdFillColor
        '
        Me.cmdFillColor.Location = New System.Drawing.Point(156, 88)
        Me.cmdFillColor.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.cmdFillColor.Name = "cmdFillColor"
        Me.cmdFillColor.Size = New System.Drawing.Size(31, 22)
        Me.cmdFillColor.TabIndex = 14
        Me.cmdFillColor.Text = "..."
        Me.cmdFillColor.UseVisualStyleBackColor = True
        '
        'txtFillColor
        '
        Me.txtFillColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFillColor.Enabled = False
        Me.txtFillColor.Location = New System.Drawing.Point(78, 88)
        Me.txtFillColor.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtFillColor.Name = "txtFillColor"
        Me.txtFillColor.Size = New System.Drawing.Size(76, 22)
        Me.txtFillColor.TabIndex = 13
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(14, 90)
        Me.Label7.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 14)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "填充色:"
        '
        'fillOPt1
        '
        Me.fillOPt1.AutoSize = True
        Me.fillOPt1.Location = New System.Drawing.Point(19, 14)
        Me.fillOPt1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.fillOPt1.Name = "fillOPt1"
        Me.fillOPt1.Size = New System.Drawing.Size(62, 18)
        Me.fillOPt1.TabIndex = 16
        Me.fillOPt1.TabStop = True
        Me.fillOPt1.Text = "No Fill"
        Me.fillOPt1.UseVisualStyleBackColor = True
        '
        'fillOPt2
        '
        Me.fillOPt2.AutoSize = True
        Me.fillOPt2.Location = New System.Drawing.Point(19, 38)
        Me.fillOPt2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.fillOPt2.Name = "fillOPt2"
        Me.fillOPt2.Size = New System.Drawing.Size(75, 18)
        Me.fillOPt2.TabIndex = 17
        Me.fillOPt2.TabStop = True
        Me.fillOPt2.Text = "Solid Fill"
        Me.fillOPt2.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.fillOPt2)
        Me.GroupBox1.Controls.Add(Me.fillOPt1)
        Me.GroupBox1.Location = New System.Drawing.Point(19, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(168, 69)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.TabStop = False
        '
        'cmdForeColor
        '
        Me.cmdForeColor.Location = New System.Drawing.Point(156, 116)
        Me.cmdForeColor.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.cmdForeColor.Name = "cmdForeColor"
        Me.cmdForeColor.Size = New System.Drawing.Size(31, 22)
        Me.cmdForeColor.TabIndex = 20
        Me.cmdForeColor.Text = "..."
        Me.cmdForeColor.UseVisualStyleBackColor = True
        '
        'txtForeColor
        '
        Me.txtForeColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtForeColor.Enabled = False
        Me.txtForeColor.Location = New System.Drawing.Point(78, 116)
        Me.txtForeColor.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtForeColor.Name = "txtForeColor"
        Me.txtForeColor.Size = New System.Drawing.Size(76, 22)
        Me.txtForeColor.TabIndex = 19
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 118)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 14)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "文本颜色:"
        '
        'InnerCtl_Fill
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cmdForeColor)
        Me.Controls.Add(Me.txtForeColor)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdFillColor)
        Me.Controls.Add(Me.txtFillColor)
        Me.Controls.Add(Me.Label7)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "InnerCtl_Fill"
        Me.Size = New System.Drawing.Size(211, 151)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdFillColor As System.Windows.Forms.Button
    Friend WithEvents txtFillColor As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents fillOPt1 As System.Windows.Forms.RadioButton
    Friend WithEvents fillOPt2 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdForeColor As System.Windows.Forms.Button
    Friend WithEvents txtForeColor As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
