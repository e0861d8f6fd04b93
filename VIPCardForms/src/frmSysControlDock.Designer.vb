<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSysControlDock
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
        Me.txtSql = New System.Windows.Forms.TextBox
        Me.btnExec = New System.Windows.Forms.Button
        Me.lblResult = New System.Windows.Forms.Label
        Me.dgv = New System.Windows.Forms.DataGridView
        Me.SuspendLayout()
        '
        'txtSql
        '
        Me.txtSql.Location = New System.Drawing.Point(8, 8)
        Me.txtSql.Size = New System.Drawing.Size(656, 90)
        Me.txtSql.Name = "txtSql"
        Me.txtSql.TabIndex = 0
        Me.txtSql.Multiline = True
        Me.txtSql.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSql.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        '
        'btnExec
        '
        Me.btnExec.Location = New System.Drawing.Point(672, 8)
        Me.btnExec.Size = New System.Drawing.Size(80, 26)
        Me.btnExec.Name = "btnExec"
        Me.btnExec.TabIndex = 1
        Me.btnExec.Text = "执行"
        Me.btnExec.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        '
        'lblResult
        '
        Me.lblResult.Location = New System.Drawing.Point(8, 104)
        Me.lblResult.Size = New System.Drawing.Size(600, 12)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Text = ""
        Me.lblResult.AutoSize = True
        '
        'dgv
        '
        Me.dgv.Location = New System.Drawing.Point(8, 124)
        Me.dgv.Size = New System.Drawing.Size(744, 388)
        Me.dgv.Name = "dgv"
        Me.dgv.TabIndex = 2
        Me.dgv.ReadOnly = True
        Me.dgv.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        '
        'frmSysControlDock
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 520)
        Me.Controls.Add(Me.dgv)
        Me.Controls.Add(Me.lblResult)
        Me.Controls.Add(Me.btnExec)
        Me.Controls.Add(Me.txtSql)
        Me.TabText = "系统控制台"
        Me.Name = "frmSysControlDock"
        Me.Text = "系统控制台"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSql As System.Windows.Forms.TextBox
    Friend WithEvents btnExec As System.Windows.Forms.Button
    Friend WithEvents lblResult As System.Windows.Forms.Label
    Friend WithEvents dgv As System.Windows.Forms.DataGridView
End Class
