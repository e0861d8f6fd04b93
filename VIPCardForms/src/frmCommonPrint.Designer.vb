<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCommonPrint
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
        Me.vp = New NetPreview.lbPreviewCtl()
        Me.SuspendLayout()
        '
        'vp
        '
        Me.vp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.vp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.vp.Location = New System.Drawing.Point(0, 0)
        Me.vp.Name = "vp"
        Me.vp.PageSettings.Height = 297.0!
        Me.vp.PageSettings.Width = 210.0!
        Me.vp.Size = New System.Drawing.Size(784, 356)
        Me.vp.TabIndex = 0
        Me.vp.Zoom = 1.0!
        '
        'frmCommonPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 356)
        Me.Controls.Add(Me.vp)
        Me.KeyPreview = True
        Me.Name = "frmCommonPrint"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "打印预览"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents vp As NetPreview.lbPreviewCtl
End Class
