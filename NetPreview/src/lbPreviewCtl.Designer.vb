<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class lbPreviewCtl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(lbPreviewCtl))
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.mnuFile_Popup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.filOpenPrivateReportF = New System.Windows.Forms.ToolStripMenuItem()
        Me.filSavePrivateReportAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.mnuPrint = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.prtPrintToDefault = New System.Windows.Forms.ToolStripMenuItem()
        Me.prtPrintToSpecialPrinter = New System.Windows.Forms.ToolStripMenuItem()
        Me.topTool = New System.Windows.Forms.ToolStrip()
        Me.btnFirst = New System.Windows.Forms.ToolStripButton()
        Me.btnPrevious = New System.Windows.Forms.ToolStripButton()
        Me.TBoxCurPage = New System.Windows.Forms.ToolStripTextBox()
        Me.btnNext = New System.Windows.Forms.ToolStripButton()
        Me.btnLast = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.TBoxZoom = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.TBoxPageOption = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPrint = New System.Windows.Forms.ToolStripDropDownButton()
        Me.prtToDefault = New System.Windows.Forms.ToolStripMenuItem()
        Me.prtToSpecial = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnFile = New System.Windows.Forms.ToolStripDropDownButton()
        Me.fileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.filExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnClosse = New System.Windows.Forms.ToolStripButton()
        Me.myDrawCtl = New NetPreview.lbDrawerCtl()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFile_Popup.SuspendLayout()
        Me.mnuPrint.SuspendLayout()
        Me.topTool.SuspendLayout()
        Me.SuspendLayout()
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'mnuFile_Popup
        '
        Me.mnuFile_Popup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.filOpenPrivateReportF, Me.filSavePrivateReportAs})
        Me.mnuFile_Popup.Name = "mnuFile_Popup"
        Me.mnuFile_Popup.Size = New System.Drawing.Size(199, 48)
        '
        'filOpenPrivateReportF
        '
        Me.filOpenPrivateReportF.Name = "filOpenPrivateReportF"
        Me.filOpenPrivateReportF.Size = New System.Drawing.Size(198, 22)
        Me.filOpenPrivateReportF.Text = "Open private report file"
        '
        'filSavePrivateReportAs
        '
        Me.filSavePrivateReportAs.Name = "filSavePrivateReportAs"
        Me.filSavePrivateReportAs.Size = New System.Drawing.Size(198, 22)
        Me.filSavePrivateReportAs.Text = "Save private report as ..."
        '
        'dlgOpen
        '
        Me.dlgOpen.FileName = "OpenFileDialog1"
        '
        'mnuPrint
        '
        Me.mnuPrint.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.prtPrintToDefault, Me.prtPrintToSpecialPrinter})
        Me.mnuPrint.Name = "mnuPrint"
        Me.mnuPrint.Size = New System.Drawing.Size(192, 48)
        '
        'prtPrintToDefault
        '
        Me.prtPrintToDefault.Name = "prtPrintToDefault"
        Me.prtPrintToDefault.Size = New System.Drawing.Size(191, 22)
        Me.prtPrintToDefault.Text = "Print to default printer"
        '
        'prtPrintToSpecialPrinter
        '
        Me.prtPrintToSpecialPrinter.Name = "prtPrintToSpecialPrinter"
        Me.prtPrintToSpecialPrinter.Size = New System.Drawing.Size(191, 22)
        Me.prtPrintToSpecialPrinter.Text = "Print to special printer"
        '
        'topTool
        '
        Me.topTool.BackColor = System.Drawing.SystemColors.Control
        Me.topTool.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.topTool.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.topTool.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnFirst, Me.btnPrevious, Me.TBoxCurPage, Me.btnNext, Me.btnLast, Me.ToolStripSeparator3, Me.ToolStripLabel1, Me.TBoxZoom, Me.ToolStripSeparator1, Me.ToolStripLabel2, Me.TBoxPageOption, Me.ToolStripSeparator2, Me.btnPrint, Me.btnFile, Me.btnClosse})
        Me.topTool.Location = New System.Drawing.Point(0, 0)
        Me.topTool.Name = "topTool"
        Me.topTool.Size = New System.Drawing.Size(855, 25)
        Me.topTool.TabIndex = 0
        Me.topTool.Text = "ToolStrip1"
        '
        'btnFirst
        '
        Me.btnFirst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFirst.Image = CType(resources.GetObject("btnFirst.Image"), System.Drawing.Image)
        Me.btnFirst.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFirst.Name = "btnFirst"
        Me.btnFirst.Size = New System.Drawing.Size(23, 22)
        Me.btnFirst.Text = "ToolStripButton1"
        '
        'btnPrevious
        '
        Me.btnPrevious.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPrevious.Image = CType(resources.GetObject("btnPrevious.Image"), System.Drawing.Image)
        Me.btnPrevious.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(23, 22)
        Me.btnPrevious.Text = "ToolStripButton2"
        '
        'TBoxCurPage
        '
        Me.TBoxCurPage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TBoxCurPage.Name = "TBoxCurPage"
        Me.TBoxCurPage.Size = New System.Drawing.Size(80, 25)
        Me.TBoxCurPage.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnNext
        '
        Me.btnNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNext.Image = CType(resources.GetObject("btnNext.Image"), System.Drawing.Image)
        Me.btnNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(23, 22)
        Me.btnNext.Text = "ToolStripButton3"
        '
        'btnLast
        '
        Me.btnLast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnLast.Image = CType(resources.GetObject("btnLast.Image"), System.Drawing.Image)
        Me.btnLast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLast.Name = "btnLast"
        Me.btnLast.Size = New System.Drawing.Size(23, 22)
        Me.btnLast.Text = "ToolStripButton4"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(40, 22)
        Me.ToolStripLabel1.Text = "缩放: "
        '
        'TBoxZoom
        '
        Me.TBoxZoom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TBoxZoom.Name = "TBoxZoom"
        Me.TBoxZoom.Size = New System.Drawing.Size(100, 25)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(64, 22)
        Me.ToolStripLabel2.Text = "页面选择: "
        '
        'TBoxPageOption
        '
        Me.TBoxPageOption.Name = "TBoxPageOption"
        Me.TBoxPageOption.Size = New System.Drawing.Size(100, 25)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnPrint
        '
        Me.btnPrint.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.prtToDefault, Me.ToolStripSeparator4, Me.prtToSpecial})
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(60, 22)
        Me.btnPrint.Text = "打印"
        '
        'prtToDefault
        '
        Me.prtToDefault.Name = "prtToDefault"
        Me.prtToDefault.Size = New System.Drawing.Size(170, 22)
        Me.prtToDefault.Text = "打印到缺省打印机"
        '
        'prtToSpecial
        '
        Me.prtToSpecial.Name = "prtToSpecial"
        Me.prtToSpecial.Size = New System.Drawing.Size(170, 22)
        Me.prtToSpecial.Text = "打印到指定打印机"
        '
        'btnFile
        '
        Me.btnFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.fileOpen, Me.ToolStripSeparator6, Me.filExport, Me.ToolStripSeparator5, Me.btnSaveAs})
        Me.btnFile.Image = CType(resources.GetObject("btnFile.Image"), System.Drawing.Image)
        Me.btnFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFile.Name = "btnFile"
        Me.btnFile.Size = New System.Drawing.Size(60, 22)
        Me.btnFile.Text = "文件"
        '
        'fileOpen
        '
        Me.fileOpen.Name = "fileOpen"
        Me.fileOpen.Size = New System.Drawing.Size(152, 22)
        Me.fileOpen.Text = "打开报表文件"
        '
        'filExport
        '
        Me.filExport.Name = "filExport"
        Me.filExport.Size = New System.Drawing.Size(152, 22)
        Me.filExport.Text = "导出到文件 ..."
        '
        'btnSaveAs
        '
        Me.btnSaveAs.Name = "btnSaveAs"
        Me.btnSaveAs.Size = New System.Drawing.Size(152, 22)
        Me.btnSaveAs.Text = "另存为 ..."
        '
        'btnClosse
        '
        Me.btnClosse.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnClosse.Image = CType(resources.GetObject("btnClosse.Image"), System.Drawing.Image)
        Me.btnClosse.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClosse.Name = "btnClosse"
        Me.btnClosse.Size = New System.Drawing.Size(23, 22)
        Me.btnClosse.Text = "ToolStripButton5"
        '
        'myDrawCtl
        '
        Me.myDrawCtl.BackColor = System.Drawing.SystemColors.ControlDark
        Me.myDrawCtl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.myDrawCtl.Location = New System.Drawing.Point(0, 25)
        Me.myDrawCtl.Name = "myDrawCtl"
        Me.myDrawCtl.Size = New System.Drawing.Size(855, 307)
        Me.myDrawCtl.TabIndex = 1
        Me.myDrawCtl.Zoom = 1.0R
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(167, 6)
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(149, 6)
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(149, 6)
        '
        'lbPreviewCtl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.myDrawCtl)
        Me.Controls.Add(Me.topTool)
        Me.Name = "lbPreviewCtl"
        Me.Size = New System.Drawing.Size(855, 332)
        Me.mnuFile_Popup.ResumeLayout(False)
        Me.mnuPrint.ResumeLayout(False)
        Me.topTool.ResumeLayout(False)
        Me.topTool.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents myDrawCtl As NetPreview.lbDrawerCtl
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents mnuFile_Popup As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents filOpenPrivateReportF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents filSavePrivateReportAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents mnuPrint As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents prtPrintToDefault As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents prtPrintToSpecialPrinter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents topTool As System.Windows.Forms.ToolStrip
    Friend WithEvents btnFirst As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrevious As System.Windows.Forms.ToolStripButton
    Friend WithEvents TBoxCurPage As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents btnNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnLast As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TBoxZoom As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents btnFile As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents btnClosse As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TBoxPageOption As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents prtToDefault As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents prtToSpecial As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fileOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents filExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator

End Class
