<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAutoTaskNotice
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
        Me.PB = New System.Windows.Forms.ProgressBar()
        Me.lblStatusA = New System.Windows.Forms.Label()
        Me.lblStatusB = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'PB
        '
        Me.PB.Location = New System.Drawing.Point(22, 38)
        Me.PB.Name = "PB"
        Me.PB.Size = New System.Drawing.Size(352, 22)
        Me.PB.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PB.TabIndex = 1
        '
        'lblStatusA
        '
        Me.lblStatusA.AutoSize = True
        Me.lblStatusA.Location = New System.Drawing.Point(19, 12)
        Me.lblStatusA.Name = "lblStatusA"
        Me.lblStatusA.Size = New System.Drawing.Size(54, 13)
        Me.lblStatusA.TabIndex = 2
        Me.lblStatusA.Text = "lblStatusA"
        '
        'lblStatusB
        '
        Me.lblStatusB.AutoSize = True
        Me.lblStatusB.Location = New System.Drawing.Point(19, 75)
        Me.lblStatusB.Name = "lblStatusB"
        Me.lblStatusB.Size = New System.Drawing.Size(54, 13)
        Me.lblStatusB.TabIndex = 3
        Me.lblStatusB.Text = "lblStatusB"
        '
        'frmAutoTaskNotice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(389, 102)
        Me.Controls.Add(Me.lblStatusB)
        Me.Controls.Add(Me.lblStatusA)
        Me.Controls.Add(Me.PB)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAutoTaskNotice"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "运行状态"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PB As System.Windows.Forms.ProgressBar
    Friend WithEvents lblStatusA As System.Windows.Forms.Label
    Friend WithEvents lblStatusB As System.Windows.Forms.Label
End Class
