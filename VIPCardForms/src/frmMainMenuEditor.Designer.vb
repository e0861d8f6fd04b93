<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMainMenuEditor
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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.filEditMenus = New System.Windows.Forms.ToolStripMenuItem()
        Me.filTestToolbar = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(677, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.filEditMenus, Me.filTestToolbar})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'filEditMenus
        '
        Me.filEditMenus.Name = "filEditMenus"
        Me.filEditMenus.Size = New System.Drawing.Size(152, 22)
        Me.filEditMenus.Text = "编辑菜单"
        '
        'filTestToolbar
        '
        Me.filTestToolbar.Name = "filTestToolbar"
        Me.filTestToolbar.Size = New System.Drawing.Size(152, 22)
        Me.filTestToolbar.Text = "测试Toolbar"
        '
        'frmMainMenuEditor
        '
        Me.ClientSize = New System.Drawing.Size(677, 399)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MainForm"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents lblServer As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents DockMain As WeifenLuo.WinFormsUI.Docking.DockPanel
    Friend WithEvents FolderDlg As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OpenDlg As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveDlg As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolStripTop As System.Windows.Forms.ToolStrip
    Friend WithEvents TableLtRight As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLtTop As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents picCompany As VIPCardForms.CtlPicBoxWithTitle
    Friend WithEvents picNavigate As VIPCardForms.CtlPicBoxWithTitle
    Friend WithEvents lblCurrentPosition As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ToolStripNavigate As System.Windows.Forms.ToolStrip
    Friend WithEvents lvRightMenus As VIPCardForms.CtlListView
    Friend WithEvents lvShortCuts As VIPCardForms.CtlListView
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents filEditMenus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents filTestToolbar As System.Windows.Forms.ToolStripMenuItem

End Class
