Namespace lbDrawEngine
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NetShapeNavigation
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NetShapeNavigation))
        Me.TV = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.miCreateChart = New System.Windows.Forms.ToolStripMenuItem()
        Me.miOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.miCreatePackage = New System.Windows.Forms.ToolStripMenuItem()
        Me.miRename = New System.Windows.Forms.ToolStripMenuItem()
        Me.miRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.miRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.miProperty = New System.Windows.Forms.ToolStripMenuItem()
        Me.miSetPassword = New System.Windows.Forms.ToolStripMenuItem()
        Me.miExportTo = New System.Windows.Forms.ToolStripMenuItem()
        Me.miPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmrDragDrop = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TV
        '
        Me.TV.AllowDrop = True
        Me.TV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TV.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TV.HideSelection = False
        Me.TV.Indent = 16
        Me.TV.Location = New System.Drawing.Point(0, 0)
        Me.TV.Name = "TV"
        Me.TV.Size = New System.Drawing.Size(277, 170)
        Me.TV.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "RootIcon")
        Me.ImageList1.Images.SetKeyName(1, "TableIcon")
        Me.ImageList1.Images.SetKeyName(2, "ClassIcon")
        Me.ImageList1.Images.SetKeyName(3, "UPackageIcon")
        Me.ImageList1.Images.SetKeyName(4, "SPackageIcon")
        Me.ImageList1.Images.SetKeyName(5, "PageIcon")
        Me.ImageList1.Images.SetKeyName(6, "TextBoxIcon")
        Me.ImageList1.Images.SetKeyName(7, "VirtualAnchorIcon")
        Me.ImageList1.Images.SetKeyName(8, "VirtualConnectorIcon")
        Me.ImageList1.Images.SetKeyName(9, "ArrisIcon")
        Me.ImageList1.Images.SetKeyName(10, "ConnectorExIcon")
        Me.ImageList1.Images.SetKeyName(11, "ConnectorIcon")
        Me.ImageList1.Images.SetKeyName(12, "LineIcon")
        Me.ImageList1.Images.SetKeyName(13, "NoteIcon")
        Me.ImageList1.Images.SetKeyName(14, "PictureIcon")
        Me.ImageList1.Images.SetKeyName(15, "RectangleIcon")
        Me.ImageList1.Images.SetKeyName(16, "RoundedRectIcon")
        Me.ImageList1.Images.SetKeyName(17, "TableIcon")
        Me.ImageList1.Images.SetKeyName(18, "ClassIcon")
        Me.ImageList1.Images.SetKeyName(19, "AttachedFileIcon")
        Me.ImageList1.Images.SetKeyName(20, "ContainerIcon")
        Me.ImageList1.Images.SetKeyName(21, "MessageIcon")
        Me.ImageList1.Images.SetKeyName(22, "RoleIcon")
        Me.ImageList1.Images.SetKeyName(23, "SelfMessageIcon")
        Me.ImageList1.Images.SetKeyName(24, "UsecaseIcon")
        Me.ImageList1.Images.SetKeyName(25, "EllipseIcon")
        Me.ImageList1.Images.SetKeyName(26, "RecycleIcon")
        Me.ImageList1.Images.SetKeyName(27, "PageProtectedIcon")
        '
        'miCreateChart
        '
        Me.miCreateChart.Name = "miCreateChart"
        Me.miCreateChart.Size = New System.Drawing.Size(118, 22)
        Me.miCreateChart.Text = "新建绘图"
        '
        'miOpen
        '
        Me.miOpen.Name = "miOpen"
        Me.miOpen.Size = New System.Drawing.Size(118, 22)
        Me.miOpen.Text = "打开"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(115, 6)
        '
        'miCreatePackage
        '
        Me.miCreatePackage.Name = "miCreatePackage"
        Me.miCreatePackage.Size = New System.Drawing.Size(118, 22)
        Me.miCreatePackage.Text = "新建包"
        '
        'miRename
        '
        Me.miRename.Name = "miRename"
        Me.miRename.Size = New System.Drawing.Size(118, 22)
        Me.miRename.Text = "重命名"
        '
        'miRefresh
        '
        Me.miRefresh.Name = "miRefresh"
        Me.miRefresh.Size = New System.Drawing.Size(118, 22)
        Me.miRefresh.Text = "刷新"
        '
        'miRemove
        '
        Me.miRemove.Name = "miRemove"
        Me.miRemove.Size = New System.Drawing.Size(118, 22)
        Me.miRemove.Text = "移除"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miCreateChart, Me.miCreatePackage, Me.miOpen, Me.miRename, Me.miRemove, Me.miProperty, Me.miSetPassword, Me.ToolStripMenuItem2, Me.miExportTo, Me.miPrint, Me.ToolStripMenuItem1, Me.miRefresh})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(119, 236)
        '
        'miProperty
        '
        Me.miProperty.Name = "miProperty"
        Me.miProperty.Size = New System.Drawing.Size(118, 22)
        Me.miProperty.Text = "通用属性"
        '
        'miSetPassword
        '
        Me.miSetPassword.Name = "miSetPassword"
        Me.miSetPassword.Size = New System.Drawing.Size(118, 22)
        Me.miSetPassword.Text = "设置密码"
        '
        'miExportTo
        '
        Me.miExportTo.Name = "miExportTo"
        Me.miExportTo.Size = New System.Drawing.Size(118, 22)
        Me.miExportTo.Text = "导出"
        '
        'miPrint
        '
        Me.miPrint.Name = "miPrint"
        Me.miPrint.Size = New System.Drawing.Size(118, 22)
        Me.miPrint.Text = "打印"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(115, 6)
        '
        'tmrDragDrop
        '
        Me.tmrDragDrop.Interval = 200
        '
        'NetShapeNavigation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TV)
        Me.Name = "NetShapeNavigation"
        Me.Size = New System.Drawing.Size(277, 170)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TV As System.Windows.Forms.TreeView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents miCreateChart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miCreatePackage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents miRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miRename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents miProperty As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miExportTo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tmrDragDrop As System.Windows.Forms.Timer
    Friend WithEvents miSetPassword As System.Windows.Forms.ToolStripMenuItem

End Class
End Namespace
