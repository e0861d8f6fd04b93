' Copied from 009 lbDrawEngine/InnerCtl_Border.Designer.vb (same project code; beldeLio may not reference 009).
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InnerCtl_Border
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboLineStyle = New System.Windows.Forms.ComboBox
        Me.cboLineWeight = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.cmdFillColor = New System.Windows.Forms.Button
        Me.txtLineColor = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 46)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 14)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Line Style:"
        '
        'cboLineStyle
        '
        Me.cboLineStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLineStyle.FormattingEnabled = True
        Me.cboLineStyle.Location = New System.Drawing.Point(106, 42)
        Me.cboLineStyle.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.cboLineStyle.Name = "cboLineStyle"
        Me.cboLineStyle.Size = New System.Drawing.Size(139, 22)
        Me.cboLineStyle.TabIndex = 9
        '
        'cboLineWeight
        '
        Me.cboLineWeight.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLineWeight.FormattingEnabled = True
        Me.cboLineWeight.Location = New System.Drawing.Point(106, 12)
        Me.cboLineWeight.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.cboLineWeight.Name = "cboLineWeight"
        Me.cboLineWeight.Size = New System.Drawing.Size(139, 22)
        Me.cboLineWeight.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 14)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Line Weight"
        '
        'cmdFillColor
        '
        Me.cmdFillColor.Location = New System.Drawing.Point(214, 77)
        Me.cmdFillColor.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.cmdFillColor.Name = "cmdFillColor"
        Me.cmdFillColor.Size = New System.Drawing.Size(31, 22)
        Me.cmdFillColor.TabIndex = 17
        Me.cmdFillColor.Text = "..."
        Me.cmdFillColor.UseVisualStyleBackColor = True
        '
        'txtLineColor
        '
        Me.txtLineColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLineColor.Enabled = False
        Me.txtLineColor.Location = New System.Drawing.Point(106, 77)
        Me.txtLineColor.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtLineColor.Name = "txtLineColor"
        Me.txtLineColor.Size = New System.Drawing.Size(106, 22)
        Me.txtLineColor.TabIndex = 16
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 81)
        Me.Label7.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 14)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "Line Color:"
        '
        'InnerCtl_Border
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cmdFillColor)
        Me.Controls.Add(Me.txtLineColor)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboLineStyle)
        Me.Controls.Add(Me.cboLineWeight)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "InnerCtl_Border"
        Me.Size = New System.Drawing.Size(280, 153)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboLineStyle As System.Windows.Forms.ComboBox
    Friend WithEvents cboLineWeight As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents cmdFillColor As System.Windows.Forms.Button
    Friend WithEvents txtLineColor As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
