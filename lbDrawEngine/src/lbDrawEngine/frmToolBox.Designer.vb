Imports lbDrawEngine.lbnToolBox.UI
Namespace lbDrawEngine
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmToolBox
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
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

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.toolBox = New lbDrawEngine.lbnToolBox.UI.ToolBox()
        Me.SuspendLayout()
        '
        'toolBox
        '
        Me.toolBox.AllowDrop = True
        Me.toolBox.AllowSwappingByDragDrop = True
        Me.toolBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.toolBox.InitialScrollDelay = 500
        Me.toolBox.ItemBackgroundColor = System.Drawing.Color.Empty
        Me.toolBox.ItemBorderColor = System.Drawing.Color.Empty
        Me.toolBox.ItemHeight = 20
        Me.toolBox.ItemHoverColor = System.Drawing.SystemColors.Control
        Me.toolBox.ItemHoverTextColor = System.Drawing.SystemColors.ControlText
        Me.toolBox.ItemNormalColor = System.Drawing.SystemColors.Control
        Me.toolBox.ItemNormalTextColor = System.Drawing.SystemColors.ControlText
        Me.toolBox.ItemSelectedColor = System.Drawing.Color.White
        Me.toolBox.ItemSelectedTextColor = System.Drawing.SystemColors.ControlText
        Me.toolBox.ItemSpacing = 2
        Me.toolBox.LargeItemSize = New System.Drawing.Size(64, 64)
        Me.toolBox.LayoutDelay = 10
        Me.toolBox.Location = New System.Drawing.Point(0, 0)
        Me.toolBox.Name = "toolBox"
        Me.toolBox.ScrollDelay = 60
        Me.toolBox.SelectAllTextWhileRenaming = True
        Me.toolBox.SelectedTabIndex = -1
        Me.toolBox.ShowOnlyOneItemPerRow = False
        Me.toolBox.Size = New System.Drawing.Size(170, 510)
        Me.toolBox.SmallItemSize = New System.Drawing.Size(32, 32)
        Me.toolBox.TabHeight = 18
        Me.toolBox.TabHoverTextColor = System.Drawing.SystemColors.ControlText
        Me.toolBox.TabIndex = 0
        Me.toolBox.TabNormalTextColor = System.Drawing.SystemColors.ControlText
        Me.toolBox.TabSelectedTextColor = System.Drawing.SystemColors.ControlText
        Me.toolBox.TabSpacing = 1
        Me.toolBox.UseItemColorInRename = False
        '
        'frmToolBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(170, 510)
        Me.Controls.Add(Me.toolBox)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmToolBox"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "ToolBox"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents toolBox As lbnToolBox.UI.ToolBox

End Class

End Namespace
