<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmViewPartitionRecCount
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
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.dgv = New System.Windows.Forms.DataGridView
        Me.SuspendLayout()
        '
        'btnRefresh
        '
        Me.btnRefresh.Location = New System.Drawing.Point(8, 6)
        Me.btnRefresh.Size = New System.Drawing.Size(80, 24)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.TabIndex = 0
        Me.btnRefresh.Text = "刷新"
        '
        'dgv
        '
        Me.dgv.Location = New System.Drawing.Point(8, 36)
        Me.dgv.Size = New System.Drawing.Size(584, 376)
        Me.dgv.Name = "dgv"
        Me.dgv.TabIndex = 1
        Me.dgv.ReadOnly = True
        Me.dgv.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        '
        'frmViewPartitionRecCount
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 420)
        Me.Controls.Add(Me.dgv)
        Me.Controls.Add(Me.btnRefresh)
        Me.TabText = "分区记录数"
        Me.Name = "frmViewPartitionRecCount"
        Me.Text = "分区记录数"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents dgv As System.Windows.Forms.DataGridView
End Class
