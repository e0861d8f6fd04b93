<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InnerCtl_TextBox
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboVAlign = New System.Windows.Forms.ComboBox
        Me.cboHAlign = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.txtFont = New System.Windows.Forms.TextBox
        Me.cmdFont = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 11)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "垂直对齐:"
        '
        'cboVAlign
        '
        Me.cboVAlign.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVAlign.FormattingEnabled = True
        Me.cboVAlign.Location = New System.Drawing.Point(104, 11)
        Me.cboVAlign.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cboVAlign.Name = "cboVAlign"
        Me.cboVAlign.Size = New System.Drawing.Size(160, 22)
        Me.cboVAlign.TabIndex = 1
        '
        'cboHAlign
        '
        Me.cboHAlign.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHAlign.FormattingEnabled = True
        Me.cboHAlign.Location = New System.Drawing.Point(104, 41)
        Me.cboHAlign.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cboHAlign.Name = "cboHAlign"
        Me.cboHAlign.Size = New System.Drawing.Size(160, 22)
        Me.cboHAlign.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 41)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 14)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "水平对齐:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(17, 82)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 14)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "字体:"
        '
        'txtFont
        '
        Me.txtFont.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFont.Location = New System.Drawing.Point(104, 79)
        Me.txtFont.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtFont.Name = "txtFont"
        Me.txtFont.Size = New System.Drawing.Size(127, 22)
        Me.txtFont.TabIndex = 5
        '
        'cmdFont
        '
        Me.cmdFont.Location = New System.Drawing.Point(233, 77)
        Me.cmdFont.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdFont.Name = "cmdFont"
        Me.cmdFont.Size = New System.Drawing.Size(33, 25)
        Me.cmdFont.TabIndex = 6
        Me.cmdFont.Text = "..."
        Me.cmdFont.UseVisualStyleBackColor = True
        '
        'InnerCtl_TextBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cmdFont)
        Me.Controls.Add(Me.txtFont)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboHAlign)
        Me.Controls.Add(Me.cboVAlign)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "InnerCtl_TextBox"
        Me.Size = New System.Drawing.Size(290, 123)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboVAlign As System.Windows.Forms.ComboBox
    Friend WithEvents cboHAlign As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents txtFont As System.Windows.Forms.TextBox
    Friend WithEvents cmdFont As System.Windows.Forms.Button
End Class
