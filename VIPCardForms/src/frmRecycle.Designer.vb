<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRecycle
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
        Me.lblTable = New System.Windows.Forms.Label
        Me.cboTable = New System.Windows.Forms.ComboBox
        Me.btnRestore = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.grd = New beldeLio.NetGrid
        Me.SuspendLayout()
        '
        'lblTable
        '
        Me.lblTable.Location = New System.Drawing.Point(12, 14)
        Me.lblTable.Size = New System.Drawing.Size(40, 12)
        Me.lblTable.Name = "lblTable"
        Me.lblTable.Text = "类别："
        Me.lblTable.AutoSize = True
        '
        'cboTable
        '
        Me.cboTable.Location = New System.Drawing.Point(56, 10)
        Me.cboTable.Size = New System.Drawing.Size(160, 20)
        Me.cboTable.Name = "cboTable"
        Me.cboTable.TabIndex = 0
        '
        'btnRestore
        '
        Me.btnRestore.Location = New System.Drawing.Point(230, 8)
        Me.btnRestore.Size = New System.Drawing.Size(90, 24)
        Me.btnRestore.Name = "btnRestore"
        Me.btnRestore.TabIndex = 1
        Me.btnRestore.Text = "还原"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(330, 8)
        Me.btnDelete.Size = New System.Drawing.Size(90, 24)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "彻底删除"
        '
        'grd
        '
        Me.grd.Location = New System.Drawing.Point(12, 40)
        Me.grd.Size = New System.Drawing.Size(736, 428)
        Me.grd.Name = "grd"
        Me.grd.TabIndex = 3
        Me.grd.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grd.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        '
        'frmRecycle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 480)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnRestore)
        Me.Controls.Add(Me.cboTable)
        Me.Controls.Add(Me.lblTable)
        Me.TabText = "回收站"
        Me.Name = "frmRecycle"
        Me.Text = "回收站"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTable As System.Windows.Forms.Label
    Friend WithEvents cboTable As System.Windows.Forms.ComboBox
    Friend WithEvents btnRestore As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents grd As beldeLio.NetGrid
End Class
