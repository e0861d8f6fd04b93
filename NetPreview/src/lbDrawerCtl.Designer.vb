<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class lbDrawerCtl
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
        Me.VS = New System.Windows.Forms.VScrollBar
        Me.HS = New System.Windows.Forms.HScrollBar
        Me.SuspendLayout()
        '
        'VS
        '
        Me.VS.Location = New System.Drawing.Point(271, 0)
        Me.VS.Name = "VS"
        Me.VS.Size = New System.Drawing.Size(20, 120)
        Me.VS.TabIndex = 0
        Me.VS.Visible = False
        '
        'HS
        '
        Me.HS.Location = New System.Drawing.Point(0, 120)
        Me.HS.Name = "HS"
        Me.HS.Size = New System.Drawing.Size(271, 20)
        Me.HS.TabIndex = 1
        Me.HS.Visible = False
        '
        'lbDrawerCtl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Controls.Add(Me.VS)
        Me.Controls.Add(Me.HS)
        Me.Name = "lbDrawerCtl"
        Me.Size = New System.Drawing.Size(504, 315)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents VS As System.Windows.Forms.VScrollBar
    Friend WithEvents HS As System.Windows.Forms.HScrollBar
End Class
