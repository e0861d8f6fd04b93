<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMainExtend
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainExtend))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DockMain = New WeifenLuo.WinFormsUI.Docking.DockPanel
        Me.StatusStrip = New System.Windows.Forms.StatusStrip
        Me.pbBKThread = New System.Windows.Forms.ToolStripProgressBar
        Me.btnBKFuncs = New System.Windows.Forms.ToolStripSplitButton
        Me.BKSystemLogViewer = New System.Windows.Forms.ToolStripMenuItem
        Me.BKClearCache = New System.Windows.Forms.ToolStripMenuItem
        Me.BKSyncData = New System.Windows.Forms.ToolStripMenuItem
        Me.lblSepA = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblUser = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblServer = New System.Windows.Forms.ToolStripStatusLabel
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.tmrAutoTask = New System.Windows.Forms.Timer(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.CtlToolBar1 = New VIPCardLibrary.CtlToolBar
        Me.MenuStrip.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(1004, 24)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        '
        'FileMenu
        '
        Me.FileMenu.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem})
        Me.FileMenu.ImageTransparentColor = System.Drawing.SystemColors.ActiveBorder
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenu.Size = New System.Drawing.Size(38, 20)
        Me.FileMenu.Text = "&File"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(94, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'DockMain
        '
        Me.DockMain.ActiveAutoHideContent = Nothing
        Me.DockMain.AllowEndUserDocking = False
        Me.DockMain.AllowEndUserNestedDocking = False
        Me.DockMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DockMain.Location = New System.Drawing.Point(0, 88)
        Me.DockMain.Name = "DockMain"
        Me.DockMain.Size = New System.Drawing.Size(1004, 308)
        Me.DockMain.TabIndex = 10
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.pbBKThread, Me.btnBKFuncs, Me.lblSepA, Me.lblUser, Me.lblServer})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 396)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Padding = New System.Windows.Forms.Padding(1, 0, 18, 0)
        Me.StatusStrip.Size = New System.Drawing.Size(1004, 22)
        Me.StatusStrip.TabIndex = 12
        Me.StatusStrip.Text = "StatusStrip"
        '
        'pbBKThread
        '
        Me.pbBKThread.Name = "pbBKThread"
        Me.pbBKThread.Size = New System.Drawing.Size(100, 16)
        Me.pbBKThread.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'btnBKFuncs
        '
        Me.btnBKFuncs.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BKSystemLogViewer, Me.BKClearCache, Me.BKSyncData})
        Me.btnBKFuncs.Image = CType(resources.GetObject("btnBKFuncs.Image"), System.Drawing.Image)
        Me.btnBKFuncs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBKFuncs.Name = "btnBKFuncs"
        Me.btnBKFuncs.Size = New System.Drawing.Size(87, 20)
        Me.btnBKFuncs.Text = "同步数据"
        '
        'BKSystemLogViewer
        '
        Me.BKSystemLogViewer.Name = "BKSystemLogViewer"
        Me.BKSystemLogViewer.Size = New System.Drawing.Size(146, 22)
        Me.BKSystemLogViewer.Text = "数据同步日志"
        '
        'BKClearCache
        '
        Me.BKClearCache.Name = "BKClearCache"
        Me.BKClearCache.Size = New System.Drawing.Size(146, 22)
        Me.BKClearCache.Text = "清空缓存"
        '
        'BKSyncData
        '
        Me.BKSyncData.Name = "BKSyncData"
        Me.BKSyncData.Size = New System.Drawing.Size(146, 22)
        Me.BKSyncData.Text = "立即同步数据"
        '
        'lblSepA
        '
        Me.lblSepA.Name = "lblSepA"
        Me.lblSepA.Size = New System.Drawing.Size(14, 17)
        Me.lblSepA.Text = " |"
        '
        'lblUser
        '
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(81, 17)
        Me.lblUser.Text = "Current User"
        '
        'lblServer
        '
        Me.lblServer.Name = "lblServer"
        Me.lblServer.Size = New System.Drawing.Size(44, 17)
        Me.lblServer.Text = "Server"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'tmrAutoTask
        '
        Me.tmrAutoTask.Interval = 10000
        '
        'BackgroundWorker1
        '
        '
        'CtlToolBar1
        '
        Me.CtlToolBar1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CtlToolBar1.ButtonImageSizeType = VIPCardLibrary.Enums.lbeButtonImageSizeType.lbButtonImageSize16
        Me.CtlToolBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlToolBar1.Location = New System.Drawing.Point(0, 24)
        Me.CtlToolBar1.Margin = New System.Windows.Forms.Padding(1)
        Me.CtlToolBar1.Name = "CtlToolBar1"
        Me.CtlToolBar1.Size = New System.Drawing.Size(1004, 64)
        Me.CtlToolBar1.TabIndex = 204
        '
        'frmMainExtend
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClientSize = New System.Drawing.Size(1004, 418)
        Me.Controls.Add(Me.DockMain)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.CtlToolBar1)
        Me.Controls.Add(Me.MenuStrip)
        Me.HelpButton = True
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "frmMainExtend"
        Me.Text = "会员管理系统"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents DockMain As WeifenLuo.WinFormsUI.Docking.DockPanel
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents lblUser As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblServer As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents tmrAutoTask As System.Windows.Forms.Timer
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents pbBKThread As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents btnBKFuncs As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents BKSystemLogViewer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BKClearCache As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BKSyncData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblSepA As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents CtlToolBar1 As VIPCardLibrary.CtlToolBar
End Class
