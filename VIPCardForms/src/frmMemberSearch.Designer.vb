<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemberSearch
    Inherits System.Windows.Forms.Form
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
        Me.txtFind = New System.Windows.Forms.TextBox
        Me.btnFind = New System.Windows.Forms.Button
        Me.grd = New beldeLio.NetGrid
        Me.SuspendLayout()
        '
        'txtFind
        '
        Me.txtFind.Location = New System.Drawing.Point(6, 6)
        Me.txtFind.Size = New System.Drawing.Size(340, 21)
        Me.txtFind.Name = "txtFind"
        Me.txtFind.TabIndex = 0
        '
        'btnFind
        '
        Me.btnFind.Location = New System.Drawing.Point(352, 5)
        Me.btnFind.Size = New System.Drawing.Size(100, 23)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.TabIndex = 1
        Me.btnFind.Text = "查找"
        '
        'grd
        '
        Me.grd.Location = New System.Drawing.Point(6, 34)
        Me.grd.Size = New System.Drawing.Size(448, 290)
        Me.grd.Name = "grd"
        Me.grd.TabIndex = 2
        Me.grd.Font = New System.Drawing.Font("Verdana", 9.0!)
        '
        'frmMemberSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 330)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.btnFind)
        Me.Controls.Add(Me.txtFind)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmMemberSearch"
        Me.Text = "查找会员"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtFind As System.Windows.Forms.TextBox
    Friend WithEvents btnFind As System.Windows.Forms.Button
    Friend WithEvents grd As beldeLio.NetGrid
End Class
