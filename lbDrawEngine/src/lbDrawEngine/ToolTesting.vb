' Builds and owns the toolbar's items and binds them to one NetPagesCtl at a time. The constructor
' stores the given ToolStrip and root, then MyInitializeComponent creates every item, label, size
' and drop-down nesting. AttachPagesCtl swaps the bound control in several steps. It unhooks the
' old control's events and resets undo and redo. It reloads the zoom list, selects 100% and copies
' the ruler and auto-save settings into the check marks. Finally it subscribes to the new
' control's events, so later action, active-page and paper changes refresh the buttons. The
' formatting and Save handlers live here, and the remaining click handlers are in the companion
' partial file.
Imports lbDrawEngine.dorteVel
Imports lbDrawEngine.Enums
Imports lbDrawEngine.dorteVel.Shapes
Imports lbDrawEngine.dorteVel.Actions

Namespace lbDrawEngine
Public Class ToolTesting

    '///
    '///作者这个类，用来管理工具栏上的功能按扭的行为，后续将不断完善，达到 Word,excel这样的水平。
    '///先把这个类设计合理，以后用来参考。
    '///

    Private m_ToolStrip As ToolStrip
    Private m_PageType As Byte = 0 ' 0--normal,1--printing
    ''' <summary>
    ''' Set once by the constructor and returned by Root.
    ''' </summary>
    Private m_Root As IRoot
    ''' <summary>
    ''' This is a flag, not a counter: after two BeginUpdate calls, a single EndUpdate already makes
    ''' IsUpdating return False.
    ''' </summary>
    Private m_Updating As Boolean = False ' 监视TooStrip是否处于一个UpdateBegin()到UpdateEnd()的过程,在这个过程中，有两行程进行调用一个FActionManage进行ActionLog时，必能一个行程阻塞另一个行程！

    ''' <summary>
    ''' These fields are declared WithEvents so that the Handles clauses in both partial files
    ''' attach the click handlers when MyInitializeComponent assigns each field. Assigning a new
    ''' instance later moves the handlers to that instance.
    ''' </summary>
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents XxxToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents XxxToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miAlignLefts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miAlignCenters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miAlignRights As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miAlignTops As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miAlignMiddles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miAlignBottoms As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miSameWidth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miSameHeight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miSameBoth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HorizontalSpacingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerticalSpacingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CenterInFormToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miHMakeEqual As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miVMakeEqual As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miHCenter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miVCenter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnUndo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRedo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnProperties As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnToolBox As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents hlpFileInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSaveAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents cboZoom As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents hlpPagesInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExports As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents expToPdf As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents expToImage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRulers As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents chkVisibleOfHRuler As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkVisibleOfVRuler As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAutoSaveOpt As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents miUndoAutoSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miAutoSaveOne As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miAutoSaveFive As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miAutoSaveTen As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Only sets m_Updating. It does not suspend the toolbar's layout or painting, and it is meant
    ''' to be paired with EndUpdate.
    ''' </summary>
    Public Sub BeginUpdate()
        m_Updating = True
    End Sub

    ''' <summary>
    ''' Reports the flag that BeginUpdate sets and EndUpdate clears.
    ''' </summary>
    Public Function IsUpdating() As Boolean
        Return m_Updating
    End Function

    Public Sub EndUpdate()

        m_Updating = False
    End Sub

    ''' <summary>
    ''' m_ToolStrip must be stored before MyInitializeComponent runs, because that method configures
    ''' it through the field. No NetPagesCtl is attached yet, so handlers that check for one do
    ''' nothing until AttachPagesCtl is called.
    ''' </summary>
    Sub New(ByVal oRoot As IRoot, ByVal oToolStrip As ToolStrip)
        m_ToolStrip = oToolStrip
        m_Root = oRoot
        MyInitializeComponent()
    End Sub
    Public ReadOnly Property Root As IRoot
        Get
            Return m_Root
        End Get
    End Property
    Public ReadOnly Property ToolStrip As ToolStrip
        Get
            Return m_ToolStrip
        End Get
    End Property

    ''' <summary>
    ''' Creates every item and sets its display style, image, size and text, then builds the
    ''' drop-down nesting with DropDownItems.AddRange. The formatting drop-down holds five groups,
    ''' each with its own sub-items, and the help, export, ruler and auto-save drop-downs each hold
    ''' their own entries. It also overwrites the docking, location, name, size and text of the
    ''' ToolStrip passed to the constructor.
    ''' </summary>
    Private Sub MyInitializeComponent()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnSaveAll = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.cboZoom = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.XxxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.miAlignLefts = New System.Windows.Forms.ToolStripMenuItem()
        Me.miAlignCenters = New System.Windows.Forms.ToolStripMenuItem()
        Me.miAlignRights = New System.Windows.Forms.ToolStripMenuItem()
        Me.miAlignTops = New System.Windows.Forms.ToolStripMenuItem()
        Me.miAlignMiddles = New System.Windows.Forms.ToolStripMenuItem()
        Me.miAlignBottoms = New System.Windows.Forms.ToolStripMenuItem()
        Me.XxxToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.miSameWidth = New System.Windows.Forms.ToolStripMenuItem()
        Me.miSameHeight = New System.Windows.Forms.ToolStripMenuItem()
        Me.miSameBoth = New System.Windows.Forms.ToolStripMenuItem()
        Me.HorizontalSpacingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.miHMakeEqual = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerticalSpacingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.miVMakeEqual = New System.Windows.Forms.ToolStripMenuItem()
        Me.CenterInFormToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.miHCenter = New System.Windows.Forms.ToolStripMenuItem()
        Me.miVCenter = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnUndo = New System.Windows.Forms.ToolStripButton()
        Me.btnRedo = New System.Windows.Forms.ToolStripButton()
        Me.btnProperties = New System.Windows.Forms.ToolStripButton()
        Me.btnToolBox = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnHelp = New System.Windows.Forms.ToolStripDropDownButton()
        Me.hlpFileInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.hlpPagesInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExports = New System.Windows.Forms.ToolStripDropDownButton()
        Me.expToPdf = New System.Windows.Forms.ToolStripMenuItem()
        Me.expToImage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRulers = New System.Windows.Forms.ToolStripDropDownButton()
        Me.chkVisibleOfHRuler = New System.Windows.Forms.ToolStripMenuItem()
        Me.chkVisibleOfVRuler = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAutoSaveOpt = New System.Windows.Forms.ToolStripDropDownButton()
        Me.miUndoAutoSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.miAutoSaveOne = New System.Windows.Forms.ToolStripMenuItem()
        Me.miAutoSaveFive = New System.Windows.Forms.ToolStripMenuItem()
        Me.miAutoSaveTen = New System.Windows.Forms.ToolStripMenuItem()

        '
        'm_ToolStrip
        '
        Me.m_ToolStrip.Dock = System.Windows.Forms.DockStyle.Top
        ' Because Dock is Top, the strip takes the parent's width whatever width is set here.
        Me.m_ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.m_ToolStrip.Name = "m_ToolStrip"
        Me.m_ToolStrip.Size = New System.Drawing.Size(43, 25)
        Me.m_ToolStrip.TabIndex = 6
        Me.m_ToolStrip.Text = "m_ToolStrip"
        '
        'btnSave
        '
        Me.btnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ' SAVE, SaveAll and PRINT are assigned as they are, while the Undo and Redo resources
        ' further down are converted with ToBitmap.
        Me.btnSave.Image = My.Resources.ResIcons.SAVE
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(23, 22)
        Me.btnSave.Text = "Save"
        '
        'btnSaveAll
        '
        Me.btnSaveAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSaveAll.Image = My.Resources.ResIcons.SaveAll
        Me.btnSaveAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSaveAll.Name = "btnSaveAll"
        Me.btnSaveAll.Size = New System.Drawing.Size(23, 22)
        Me.btnSaveAll.Text = "ToolStripButton1"
        '
        'btnPrint
        '
        Me.btnPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPrint.Image = My.Resources.ResIcons.PRINT
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(23, 22)
        Me.btnPrint.Text = "ToolStripButton1"
        '
        'cboZoom
        '
        Me.cboZoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboZoom.Name = "cboZoom"
        Me.cboZoom.Size = New System.Drawing.Size(140, 23)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        ' Its five children group the formatting commands, and their leaf items are handled by the
        ' Selection calls at the end of this file.
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.XxxToolStripMenuItem, Me.XxxToolStripMenuItem1, Me.HorizontalSpacingToolStripMenuItem, Me.VerticalSpacingToolStripMenuItem, Me.CenterInFormToolStripMenuItem})
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(56, 22)
        Me.ToolStripDropDownButton1.Text = "格式化"
        '
        'XxxToolStripMenuItem
        '
        Me.XxxToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miAlignLefts, Me.miAlignCenters, Me.miAlignRights, Me.miAlignTops, Me.miAlignMiddles, Me.miAlignBottoms})
        Me.XxxToolStripMenuItem.Name = "XxxToolStripMenuItem"
        Me.XxxToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.XxxToolStripMenuItem.Text = "Align"
        '
        'miAlignLefts
        '
        Me.miAlignLefts.Name = "miAlignLefts"
        Me.miAlignLefts.Size = New System.Drawing.Size(119, 22)
        Me.miAlignLefts.Text = "Lefts"
        '
        'miAlignCenters
        '
        Me.miAlignCenters.Name = "miAlignCenters"
        Me.miAlignCenters.Size = New System.Drawing.Size(119, 22)
        Me.miAlignCenters.Text = "Centers"
        '
        'miAlignRights
        '
        Me.miAlignRights.Name = "miAlignRights"
        Me.miAlignRights.Size = New System.Drawing.Size(119, 22)
        Me.miAlignRights.Text = "Rights"
        '
        'miAlignTops
        '
        Me.miAlignTops.Name = "miAlignTops"
        Me.miAlignTops.Size = New System.Drawing.Size(119, 22)
        Me.miAlignTops.Text = "Tops"
        '
        'miAlignMiddles
        '
        Me.miAlignMiddles.Name = "miAlignMiddles"
        Me.miAlignMiddles.Size = New System.Drawing.Size(119, 22)
        Me.miAlignMiddles.Text = "Middles"
        '
        'miAlignBottoms
        '
        Me.miAlignBottoms.Name = "miAlignBottoms"
        Me.miAlignBottoms.Size = New System.Drawing.Size(119, 22)
        Me.miAlignBottoms.Text = "Bottoms"
        '
        'XxxToolStripMenuItem1
        '
        Me.XxxToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miSameWidth, Me.miSameHeight, Me.miSameBoth})
        Me.XxxToolStripMenuItem1.Name = "XxxToolStripMenuItem1"
        Me.XxxToolStripMenuItem1.Size = New System.Drawing.Size(174, 22)
        Me.XxxToolStripMenuItem1.Text = "Make Same Size"
        '
        'miSameWidth
        '
        Me.miSameWidth.Name = "miSameWidth"
        Me.miSameWidth.Size = New System.Drawing.Size(110, 22)
        Me.miSameWidth.Text = "Width"
        '
        'miSameHeight
        '
        Me.miSameHeight.Name = "miSameHeight"
        Me.miSameHeight.Size = New System.Drawing.Size(110, 22)
        Me.miSameHeight.Text = "Height"
        '
        'miSameBoth
        '
        Me.miSameBoth.Name = "miSameBoth"
        Me.miSameBoth.Size = New System.Drawing.Size(110, 22)
        Me.miSameBoth.Text = "Both"
        '
        'HorizontalSpacingToolStripMenuItem
        '
        Me.HorizontalSpacingToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miHMakeEqual})
        Me.HorizontalSpacingToolStripMenuItem.Name = "HorizontalSpacingToolStripMenuItem"
        Me.HorizontalSpacingToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.HorizontalSpacingToolStripMenuItem.Text = "Horizontal Spacing"
        '
        'miHMakeEqual
        '
        Me.miHMakeEqual.Name = "miHMakeEqual"
        Me.miHMakeEqual.Size = New System.Drawing.Size(135, 22)
        Me.miHMakeEqual.Text = "Make Equal"
        '
        'VerticalSpacingToolStripMenuItem
        '
        Me.VerticalSpacingToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miVMakeEqual})
        Me.VerticalSpacingToolStripMenuItem.Name = "VerticalSpacingToolStripMenuItem"
        Me.VerticalSpacingToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.VerticalSpacingToolStripMenuItem.Text = "Vertical Spacing"
        '
        'miVMakeEqual
        '
        Me.miVMakeEqual.Name = "miVMakeEqual"
        Me.miVMakeEqual.Size = New System.Drawing.Size(135, 22)
        Me.miVMakeEqual.Text = "Make Equal"
        '
        'CenterInFormToolStripMenuItem
        '
        Me.CenterInFormToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miHCenter, Me.miVCenter})
        Me.CenterInFormToolStripMenuItem.Name = "CenterInFormToolStripMenuItem"
        Me.CenterInFormToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.CenterInFormToolStripMenuItem.Text = "Center In Form"
        '
        'miHCenter
        '
        Me.miHCenter.Name = "miHCenter"
        Me.miHCenter.Size = New System.Drawing.Size(138, 22)
        Me.miHCenter.Text = "Horizontally"
        '
        'miVCenter
        '
        Me.miVCenter.Name = "miVCenter"
        Me.miVCenter.Size = New System.Drawing.Size(138, 22)
        Me.miVCenter.Text = "Vertically"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnUndo
        '
        Me.btnUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ' LoadMustBtns sets these two images again on every attach.
        Me.btnUndo.Image = My.Resources.ResIcons.Undo.ToBitmap()
        Me.btnUndo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(23, 22)
        Me.btnUndo.Text = "Goto Back"
        '
        'btnRedo
        '
        Me.btnRedo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRedo.Image = My.Resources.ResIcons.Redo.ToBitmap()
        Me.btnRedo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRedo.Name = "btnRedo"
        Me.btnRedo.Size = New System.Drawing.Size(23, 22)
        Me.btnRedo.Text = "ToolStripButton1"
        '
        'btnProperties
        '
        Me.btnProperties.Name = "btnProperties"
        Me.btnProperties.Size = New System.Drawing.Size(23, 23)
        '
        'btnToolBox
        '
        Me.btnToolBox.Name = "btnToolBox"
        Me.btnToolBox.Size = New System.Drawing.Size(23, 23)
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'btnHelp
        '
        Me.btnHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        ' The help drop-down holds the file-information and page-information entries handled in
        ' the companion file.
        Me.btnHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.hlpFileInfo, Me.hlpPagesInfo})
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(44, 22)
        Me.btnHelp.Text = "帮助"
        '
        'hlpFileInfo
        '
        Me.hlpFileInfo.Name = "hlpFileInfo"
        Me.hlpFileInfo.Size = New System.Drawing.Size(122, 22)
        Me.hlpFileInfo.Text = "文件信息"
        '
        'hlpPagesInfo
        '
        Me.hlpPagesInfo.Name = "hlpPagesInfo"
        Me.hlpPagesInfo.Size = New System.Drawing.Size(122, 22)
        Me.hlpPagesInfo.Text = "页面信息"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'mnuExports
        '
        Me.mnuExports.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        ' The export drop-down holds the PDF and image entries, and each opens frmExportOption.
        Me.mnuExports.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.expToPdf, Me.expToImage})
        Me.mnuExports.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuExports.Name = "mnuExports"
        Me.mnuExports.Size = New System.Drawing.Size(44, 22)
        Me.mnuExports.Text = "导出"
        '
        'expToPdf
        '
        Me.expToPdf.Name = "expToPdf"
        Me.expToPdf.Size = New System.Drawing.Size(124, 22)
        Me.expToPdf.Text = "To Pdf"
        '
        'expToImage
        '
        Me.expToImage.Name = "expToImage"
        Me.expToImage.Size = New System.Drawing.Size(124, 22)
        Me.expToImage.Text = "To Image"
        '
        'mnuRulers
        '
        Me.mnuRulers.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        ' CheckOnClick stays at its default of False for both ruler items, which is why their
        ' click handlers flip Checked themselves.
        Me.mnuRulers.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.chkVisibleOfHRuler, Me.chkVisibleOfVRuler})
        Me.mnuRulers.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuRulers.Name = "mnuRulers"
        Me.mnuRulers.Size = New System.Drawing.Size(56, 22)
        Me.mnuRulers.Text = "刻度尺"
        '
        'chkVisibleOfHRuler
        '
        Me.chkVisibleOfHRuler.Name = "chkVisibleOfHRuler"
        Me.chkVisibleOfHRuler.Size = New System.Drawing.Size(182, 22)
        Me.chkVisibleOfHRuler.Text = "水平刻度尺是否可见"
        '
        'chkVisibleOfVRuler
        '
        Me.chkVisibleOfVRuler.Name = "chkVisibleOfVRuler"
        Me.chkVisibleOfVRuler.Size = New System.Drawing.Size(182, 22)
        Me.chkVisibleOfVRuler.Text = "垂直刻度尺是否可见"
        '
        'mnuAutoSaveOpt
        '
        Me.mnuAutoSaveOpt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        ' Four auto-save choices: none, or saving every one, five or ten minutes.
        ' NoChooseAllAutoSave and AttachPagesCtl keep at most one of them checked.
        Me.mnuAutoSaveOpt.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miUndoAutoSave, Me.miAutoSaveOne, Me.miAutoSaveFive, Me.miAutoSaveTen})
        Me.mnuAutoSaveOpt.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuAutoSaveOpt.Name = "mnuAutoSaveOpt"
        Me.mnuAutoSaveOpt.Size = New System.Drawing.Size(92, 22)
        Me.mnuAutoSaveOpt.Text = "自动保存选项"
        '
        'miUndoAutoSave
        '
        Me.miUndoAutoSave.Name = "miUndoAutoSave"
        Me.miUndoAutoSave.Size = New System.Drawing.Size(158, 22)
        Me.miUndoAutoSave.Text = "取消自动保存"
        '
        'miAutoSaveOne
        '
        Me.miAutoSaveOne.Name = "miAutoSaveOne"
        Me.miAutoSaveOne.Size = New System.Drawing.Size(158, 22)
        Me.miAutoSaveOne.Text = "每隔1分钟保存"
        '
        'miAutoSaveFive
        '
        Me.miAutoSaveFive.Name = "miAutoSaveFive"
        Me.miAutoSaveFive.Size = New System.Drawing.Size(158, 22)
        Me.miAutoSaveFive.Text = "每隔5分钟保存"
        '
        'miAutoSaveTen
        '
        Me.miAutoSaveTen.Name = "miAutoSaveTen"
        Me.miAutoSaveTen.Size = New System.Drawing.Size(158, 22)
        Me.miAutoSaveTen.Text = "每隔10分种保存"
        '

    End Sub


#Region "连接一个NetPagesCtl"

    ''' <summary>
    ''' The control currently bound to the toolbar. Only AttachPagesCtl replaces it, and the
    ''' handlers read it either directly or through NetPagesCtl.
    ''' </summary>
    Private m_NetPagesCtl As NetPagesCtl
    Public ReadOnly Property NetPagesCtl As NetPagesCtl
        Get
            Return m_NetPagesCtl
        End Get
    End Property

    ''' <summary>
    ''' Chooses how AttachPagesCtl sets up the commands, and ManageCmdsButton switches on it.
    ''' </summary>
    Public Enum lbeToolCmdsType As Byte
        MultiBands = 0 ' 多格式(可同时编辑多种格式的页面!)
        SingleBand = 1 ' 唯一格式(只能编辑一种格式的页面!)
    End Enum
    ''' <summary>
    ''' Stays MultiBands until an attach passes another value.
    ''' </summary>
    Private m_ToolCmdsType As lbeToolCmdsType = lbeToolCmdsType.MultiBands
    ''' <summary>
    ''' Rebinds the toolbar to oNetPagesCtl, which may be Nothing to detach only. The order matters.
    ''' The old handlers are removed and the field is cleared first, so ManageUndoRedoButtons takes
    ''' its Nothing branch. The new control is stored before the zoom list is refilled, so the zoom
    ''' selection below reaches it. Event handlers are added last, after the check marks already
    ''' match the new control.
    ''' </summary>
    Public Sub AttachPagesCtl(ByVal oNetPagesCtl As NetPagesCtl, _
                                Optional ByVal eToolCmdsType As lbeToolCmdsType = lbeToolCmdsType.MultiBands)
        ' Removing these handlers stops the previous control from calling OnActionAdded and the
        ' others, which would refresh the buttons for whichever control is attached now. Because
        ' the old subscriptions are always removed first, re-attaching the same control does not
        ' subscribe it twice.
        If Not m_NetPagesCtl Is Nothing Then
            RemoveHandler m_NetPagesCtl.ActionAdded, AddressOf OnActionAdded
            RemoveHandler m_NetPagesCtl.ActionListClear, AddressOf OnActionListClear
            RemoveHandler m_NetPagesCtl.ActivePageChanged, AddressOf OnActivePageChanged
            RemoveHandler m_NetPagesCtl.PagePaperChanged, AddressOf OnPagePaperChanged
        End If
        ' Clearing the field first makes the next call disable both buttons instead of reading the
        ' old control.
        m_NetPagesCtl = Nothing

        Call ManageUndoRedoButtons()

        m_NetPagesCtl = oNetPagesCtl

        Call LoadMustBtns()

        m_ToolCmdsType = eToolCmdsType

        Call ManageCmdsButton()

        ' LoadMustBtns has just cleared the list and left SelectedIndex at -1. Choosing 3
        ' therefore always raises SelectedIndexChanged and applies the "100%" entry, a factor of
        ' 1, to the new control's active root.
        If cboZoom.Items.Count >= 3 Then
            cboZoom.SelectedIndex = 3
        End If

        ' Check marks are copied from the control rather than written to it, so attaching leaves
        ' the control's ruler and auto-save settings unchanged.
        If Not m_NetPagesCtl Is Nothing Then
            chkVisibleOfHRuler.Checked = oNetPagesCtl.ActiveRoot.ParentCtl.VisibleOfHRuler
            chkVisibleOfVRuler.Checked = oNetPagesCtl.ActiveRoot.ParentCtl.VisibleOfVRuler
            ' An option that is not listed here leaves all four items unchecked.
            Call NoChooseAllAutoSave()
            Select Case m_NetPagesCtl.AutoSaveOption
                Case NetRptAutoSaveOption.NoAutoSave
                    miUndoAutoSave.Checked = True
                Case NetRptAutoSaveOption.SavePerOneMinute
                    miAutoSaveOne.Checked = True
                Case NetRptAutoSaveOption.SavePerFiveMinutes
                    miAutoSaveFive.Checked = True
                Case NetRptAutoSaveOption.SavePerTenMinutes
                    miAutoSaveTen.Checked = True
            End Select

            ' Subscribing last means no event from the new control can refresh the buttons before
            ' the zoom and check marks are set up.
            AddHandler m_NetPagesCtl.ActionAdded, AddressOf OnActionAdded
            AddHandler m_NetPagesCtl.ActionListClear, AddressOf OnActionListClear
            AddHandler m_NetPagesCtl.ActivePageChanged, AddressOf OnActivePageChanged
            AddHandler m_NetPagesCtl.PagePaperChanged, AddressOf OnPagePaperChanged
        End If
    End Sub

    ''' <summary>
    ''' Only a fit entry (indexes 0 to 2) is re-applied when a page's paper changes, by running the
    ''' zoom handler again. A percentage entry and an empty selection are left as they are. The
    ''' EventArgs passed is Nothing, which the zoom handler never reads.
    ''' </summary>
    Private Sub OnPagePaperChanged(ByVal sender As Object, ByVal oPage As RptPage)
        Dim v As Integer
        If cboZoom.SelectedIndex < 3 AndAlso cboZoom.SelectedIndex >= 0 Then
            v = 1
        Else
            v = 0
        End If
        Select Case v
            Case 1
                ' Re-runs the fit for the current entry against the active root after the paper
                ' change.
                Call cboZoom_SelectedIndexChanged(sender, Nothing)
        End Select
    End Sub

    ''' <summary>
    ''' Disables undo and redo until ManageUndoRedoButtons enables them from the active page.
    ''' Neither command type does anything further in the Select.
    ''' </summary>
    Private Sub ManageCmdsButton()
        Me.btnUndo.Enabled = False
        Me.btnRedo.Enabled = False
        Select Case m_ToolCmdsType
            Case lbeToolCmdsType.MultiBands

            Case lbeToolCmdsType.SingleBand

        End Select

    End Sub
    ''' <summary>
    ''' An added action, a cleared action list and a changed active page all lead to the same
    ''' refresh of the undo and redo buttons.
    ''' </summary>
    Private Sub OnActionAdded(ByVal sender As Object)
        Call ManageUndoRedoButtons()
    End Sub

    Private Sub OnActionListClear(ByVal sender As Object)
        Call ManageUndoRedoButtons()
    End Sub

    Private Sub OnActivePageChanged(ByVal sender As Object, ByVal e As RptActivePageChangedArgs)
        Call ManageUndoRedoButtons()
    End Sub
#End Region

    '///
    '///上下文菜单的页面内容编辑
    '///

    Private Sub miAlignLefts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miAlignLefts.Click
        ' The formatting handlers below expect a control to be attached and its active root to
        ' have an active page, because they call Selection without checking for Nothing. Each one
        ' passes a single fixed enum value or calls a single spacing method.
        Me.NetPagesCtl.ActiveRoot.ActivePage.Selection.Align(NetRptAlign.Lefts)
    End Sub

    Private Sub miAlignCenters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miAlignCenters.Click
        Me.NetPagesCtl.ActiveRoot.ActivePage.Selection.Align(NetRptAlign.Centers)
    End Sub
    Private Sub miAlignRights_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miAlignRights.Click
        Me.NetPagesCtl.ActiveRoot.ActivePage.Selection.Align(NetRptAlign.Rights)
    End Sub

    Private Sub miAlignTops_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miAlignTops.Click
        Me.NetPagesCtl.ActiveRoot.ActivePage.Selection.Align(NetRptAlign.Tops)
    End Sub
    Private Sub miAlignMiddles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miAlignMiddles.Click
        Me.NetPagesCtl.ActiveRoot.ActivePage.Selection.Align(NetRptAlign.Middles)
    End Sub
    Private Sub miAlignBottoms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miAlignBottoms.Click
        Me.NetPagesCtl.ActiveRoot.ActivePage.Selection.Align(NetRptAlign.Bottoms)
    End Sub

    Private Sub miSameWidth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miSameWidth.Click
        Me.NetPagesCtl.ActiveRoot.ActivePage.Selection.MakeSameSize(NetRptSameSize.Width)
    End Sub

    Private Sub miSameHeight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miSameHeight.Click
        Me.NetPagesCtl.ActiveRoot.ActivePage.Selection.MakeSameSize(NetRptSameSize.Height)
    End Sub
    Private Sub miSameBoth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miSameBoth.Click
        Me.NetPagesCtl.ActiveRoot.ActivePage.Selection.MakeSameSize(NetRptSameSize.Both)
    End Sub
    Private Sub miHMakeEqual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miHMakeEqual.Click
        ' The spacing commands take no argument, and the direction comes from which method is
        ' called.
        Me.NetPagesCtl.ActiveRoot.ActivePage.Selection.HorizontalSpacingEqual()
    End Sub

    Private Sub miVMakeEqual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miVMakeEqual.Click
        Me.NetPagesCtl.ActiveRoot.ActivePage.Selection.VerticalSpacingEqual()
    End Sub
    Private Sub miHCenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miHCenter.Click
        Me.NetPagesCtl.ActiveRoot.ActivePage.Selection.CenterInForm(NetRptCenterInForm.Horizontally)
    End Sub

    Private Sub miVCenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miVCenter.Click
        Me.NetPagesCtl.ActiveRoot.ActivePage.Selection.CenterInForm(NetRptCenterInForm.Vertically)
    End Sub

    ''' <summary>
    ''' Saves through the attached control's Save rather than the SaveAll used by btnSaveAll. Like
    ''' the formatting handlers, it expects a control to be attached.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Call Me.NetPagesCtl.Save()
    End Sub

End Class
End Namespace
