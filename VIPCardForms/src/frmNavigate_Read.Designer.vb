<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNavigate_Read
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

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
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.UmlEditor = New lbDrawEngine.NetPageCtl()
        Me.UmlAllNavigates = New lbDrawEngine.NetPageCtl()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'UmlEditor
        '
        Me.UmlEditor.AppPath = ""
        Me.UmlEditor.Changed = False
        Me.UmlEditor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UmlEditor.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UmlEditor.Language = lbDrawEngine.Enums.NetRptLanguage.Chinese
        Me.UmlEditor.Location = New System.Drawing.Point(263, 0)
        Me.UmlEditor.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.UmlEditor.MarginBottom = 10
        Me.UmlEditor.MarginLeft = 0
        Me.UmlEditor.MarginRight = 10
        Me.UmlEditor.MarginTop = 10
        Me.UmlEditor.Name = "UmlEditor"
        Me.UmlEditor.PageRadius = 5
        Me.UmlEditor.PaperBackColor = System.Drawing.Color.White
        Me.UmlEditor.PaperSizeSameAsControl = True
        Me.UmlEditor.ReadOnly = False
        Me.UmlEditor.Size = New System.Drawing.Size(715, 618)
        Me.UmlEditor.TabIndex = 15
        Me.UmlEditor.VisibleOfHRuler = False
        Me.UmlEditor.VisibleOfVRuler = False
        Me.UmlEditor.Zoom = 1.0!
        '
        'UmlAllNavigates
        '
        Me.UmlAllNavigates.AppPath = ""
        Me.UmlAllNavigates.Changed = False
        Me.UmlAllNavigates.Dock = System.Windows.Forms.DockStyle.Left
        Me.UmlAllNavigates.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UmlAllNavigates.Language = lbDrawEngine.Enums.NetRptLanguage.Chinese
        Me.UmlAllNavigates.Location = New System.Drawing.Point(0, 0)
        Me.UmlAllNavigates.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.UmlAllNavigates.MarginBottom = 10
        Me.UmlAllNavigates.MarginLeft = 10
        Me.UmlAllNavigates.MarginRight = 10
        Me.UmlAllNavigates.MarginTop = 10
        Me.UmlAllNavigates.Name = "UmlAllNavigates"
        Me.UmlAllNavigates.PageRadius = 5
        Me.UmlAllNavigates.PaperBackColor = System.Drawing.Color.White
        Me.UmlAllNavigates.PaperSizeSameAsControl = True
        Me.UmlAllNavigates.ReadOnly = False
        Me.UmlAllNavigates.Size = New System.Drawing.Size(263, 618)
        Me.UmlAllNavigates.TabIndex = 16
        Me.UmlAllNavigates.VisibleOfHRuler = False
        Me.UmlAllNavigates.VisibleOfVRuler = False
        Me.UmlAllNavigates.Zoom = 1.0!
        '
        'frmNavigate_Read
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(978, 618)
        Me.Controls.Add(Me.UmlEditor)
        Me.Controls.Add(Me.UmlAllNavigates)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Name = "frmNavigate_Read"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.TabText = "系统导航"
        Me.Text = "系统导航"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UmlEditor As lbDrawEngine.NetPageCtl
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents UmlAllNavigates As lbDrawEngine.NetPageCtl
End Class
