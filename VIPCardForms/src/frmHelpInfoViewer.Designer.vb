<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHelpInfoViewer
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.DTV = New lbDataAccessHelper.lbnUserRight.DragDropFuncTree
        Me.NetPagesCtl1 = New lbDrawEngine.NetPagesCtl
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.DTV)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.NetPagesCtl1)
        Me.SplitContainer1.Size = New System.Drawing.Size(897, 602)
        Me.SplitContainer1.SplitterDistance = 176
        Me.SplitContainer1.TabIndex = 0
        '
        'DTV
        '
        Me.DTV.Changed = False
        Me.DTV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DTV.Location = New System.Drawing.Point(0, 0)
        Me.DTV.Name = "DTV"
        Me.DTV.Size = New System.Drawing.Size(176, 602)
        Me.DTV.TabIndex = 5
        '
        'NetPagesCtl1
        '
        Me.NetPagesCtl1.ActivePageID = 0
        Me.NetPagesCtl1.AppPath = ""
        Me.NetPagesCtl1.AutoSaveOption = lbDrawEngine.Enums.NetRptAutoSaveOption.ASP_Default
        Me.NetPagesCtl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NetPagesCtl1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NetPagesCtl1.Location = New System.Drawing.Point(0, 0)
        Me.NetPagesCtl1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NetPagesCtl1.Name = "NetPagesCtl1"
        Me.NetPagesCtl1.ReadOnly = False
        Me.NetPagesCtl1.Size = New System.Drawing.Size(717, 602)
        Me.NetPagesCtl1.TabIndex = 0
        Me.NetPagesCtl1.Zoom = 1.0!
        '
        'frmHelpInfoViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(897, 602)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "frmHelpInfoViewer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "帮助"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents NetPagesCtl1 As lbDrawEngine.NetPagesCtl
    Friend WithEvents DTV As lbDataAccessHelper.lbnUserRight.DragDropFuncTree
End Class
