' Builds a toolbar of editing commands into a ToolStrip that the caller supplies, and routes each
' button and menu click to an attached NetPagesCtl. The constructor creates and lays out all
' items. AttachPagesCtl then binds the class to a pages control: it refills the zoom list, syncs
' the ruler and auto-save checks from that control and subscribes to its action, page and paper
' events. Those events and the undo and redo clicks all lead to ManageUndoRedoButtons. That method
' reads CanUndo and CanRedo from the active page's ActionManager and sets the buttons through
' SetBtnEnabled, which moves calls from other threads onto the toolbar's thread. Most commands
' walk NetPagesCtl.ActiveRoot.ActivePage at click time, so they act on whichever page is active
' when clicked.
Imports lbDrawEngine.dorteVel.Shapes
Imports lbDrawEngine.dorteVel.Actions
Imports lbDrawEngine.dorteVel
Imports lbDrawEngine.Enums
Imports lbDrawEngine.Common
Imports lbDrawEngine.dorteVel.Controls

Namespace lbDrawEngine.dorteVel.Tools
''' <summary>
''' Holds no drawing logic of its own; commands are forwarded to the attached pages control, and the
''' state kept here is the toolbar items, the attached control, the command layout choice and an
''' update flag.
''' </summary>
Public Class NetToolCmds

    ''' <summary>
    ''' The strip passed to the constructor; this class fills it with items and sets its dock, size
    ''' and name, but does not create it.
    ''' </summary>
    Private m_ToolStrip As System.Windows.Forms.ToolStrip
    Private m_PageType As Byte = 0
    ''' <summary>
    ''' Caller-controlled flag, set by BeginUpdate, cleared by EndUpdate and read back through
    ''' IsUpdating; the calls do not nest, so one EndUpdate clears it however many BeginUpdate calls
    ''' came before.
    ''' </summary>
    Private m_Updating As Boolean = False

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses on the click procedures below bind as soon as
    ''' MyInitializeComponent assigns each field; assigning a new instance to one of these fields
    ''' later moves its handler to the new object.
    ''' </summary>
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolStripButtonFormat As System.Windows.Forms.ToolStripDropDownButton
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
    Friend WithEvents btnCodeHelper As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents hlpFileInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSaveAll As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Zoom selector whose index meanings are fixed by the order of entries in LoadMustBtns.
    ''' </summary>
    Friend WithEvents cboZoom As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents hlpPagesInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExports As System.Windows.Forms.ToolStripDropDownButton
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

#Region "Constructor Method"
    Public Sub BeginUpdate()
        m_Updating = True
    End Sub

    Public Function IsUpdating() As Boolean
        Return m_Updating
    End Function

    Public Sub EndUpdate()
        m_Updating = False
    End Sub

    ''' <summary>
    ''' The strip must exist before MyInitializeComponent runs, because that method writes to
    ''' m_ToolStrip directly, starting with its Dock property.
    ''' </summary>
    Public Sub New(ByVal oToolStrip As System.Windows.Forms.ToolStrip)
        MyBase.New()

        m_ToolStrip = oToolStrip

        MyInitializeComponent()
    End Sub

    ''' <summary>
    ''' Returns the same strip given to the constructor, now holding the items added by
    ''' MyInitializeComponent.
    ''' </summary>
    Public ReadOnly Property ToolStrip() As System.Windows.Forms.ToolStrip
        Get
            Return m_ToolStrip
        End Get
    End Property

    ''' <summary>
    ''' Creates every item first, then sets each one's look and nests the drop-down items under
    ''' their parents, and adds the top-level items to the strip last; the order of those final
    ''' Items.Add calls fixes the left-to-right order on the toolbar.
    ''' </summary>
    Private Sub MyInitializeComponent()
        Me.btnSave = New System.Windows.Forms.ToolStripButton
        Me.btnSaveAll = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.cboZoom = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.toolStripButtonFormat = New System.Windows.Forms.ToolStripDropDownButton
        Me.XxxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.miAlignLefts = New System.Windows.Forms.ToolStripMenuItem
        Me.miAlignCenters = New System.Windows.Forms.ToolStripMenuItem
        Me.miAlignRights = New System.Windows.Forms.ToolStripMenuItem
        Me.miAlignTops = New System.Windows.Forms.ToolStripMenuItem
        Me.miAlignMiddles = New System.Windows.Forms.ToolStripMenuItem
        Me.miAlignBottoms = New System.Windows.Forms.ToolStripMenuItem
        Me.XxxToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.miSameWidth = New System.Windows.Forms.ToolStripMenuItem
        Me.miSameHeight = New System.Windows.Forms.ToolStripMenuItem
        Me.miSameBoth = New System.Windows.Forms.ToolStripMenuItem
        Me.HorizontalSpacingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.miHMakeEqual = New System.Windows.Forms.ToolStripMenuItem
        Me.VerticalSpacingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.miVMakeEqual = New System.Windows.Forms.ToolStripMenuItem
        Me.CenterInFormToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.miHCenter = New System.Windows.Forms.ToolStripMenuItem
        Me.miVCenter = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnUndo = New System.Windows.Forms.ToolStripButton
        Me.btnRedo = New System.Windows.Forms.ToolStripButton
        Me.btnProperties = New System.Windows.Forms.ToolStripButton
        Me.btnToolBox = New System.Windows.Forms.ToolStripButton
        Me.btnCodeHelper = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.btnHelp = New System.Windows.Forms.ToolStripDropDownButton
        Me.hlpFileInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.hlpPagesInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.btnExports = New System.Windows.Forms.ToolStripDropDownButton
        Me.expToPdf = New System.Windows.Forms.ToolStripMenuItem
        Me.expToImage = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRulers = New System.Windows.Forms.ToolStripDropDownButton
        Me.chkVisibleOfHRuler = New System.Windows.Forms.ToolStripMenuItem
        Me.chkVisibleOfVRuler = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAutoSaveOpt = New System.Windows.Forms.ToolStripDropDownButton
        Me.miUndoAutoSave = New System.Windows.Forms.ToolStripMenuItem
        Me.miAutoSaveOne = New System.Windows.Forms.ToolStripMenuItem
        Me.miAutoSaveFive = New System.Windows.Forms.ToolStripMenuItem
        Me.miAutoSaveTen = New System.Windows.Forms.ToolStripMenuItem
        '
        'm_ToolStrip
        '
        m_ToolStrip.Dock = System.Windows.Forms.DockStyle.Top
        ' Docking to the top stretches the strip to its parent's width, so the width in the Size
        ' below is replaced once the strip is placed in a container.
        m_ToolStrip.Location = New System.Drawing.Point(0, 0)
        m_ToolStrip.Name = "m_ToolStrip"
        m_ToolStrip.Size = New System.Drawing.Size(43, 25)
        m_ToolStrip.TabIndex = 6
        m_ToolStrip.Text = "m_ToolStrip"
        '
        'btnSave
        '
        Me.btnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ' Image-only display with a magenta transparent colour: pixels of exactly Color.Magenta in
        ' the icon are not drawn, so the toolbar shows through there.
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
        Me.cboZoom.DropDownStyle = ComboBoxStyle.DropDownList
        ' With the DropDownList style set above, users can only pick listed entries, so
        ' cboZoom_SelectedIndexChanged never sees typed text and can rely on each index meaning a
        ' fixed mode.
        Me.cboZoom.Name = "cboZoom"
        Me.cboZoom.Size = New System.Drawing.Size(140, 23)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'toolStripButtonFormat
        '
        Me.toolStripButtonFormat.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        ' The format drop-down holds five submenus (align, same size, horizontal spacing, vertical
        ' spacing, center); their leaf items call methods on the active page's Selection from
        ' their click handlers.
        Me.toolStripButtonFormat.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.XxxToolStripMenuItem, Me.XxxToolStripMenuItem1, Me.HorizontalSpacingToolStripMenuItem, Me.VerticalSpacingToolStripMenuItem, Me.CenterInFormToolStripMenuItem})
        Me.toolStripButtonFormat.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStripButtonFormat.Name = "toolStripButtonFormat"
        Me.toolStripButtonFormat.Size = New System.Drawing.Size(56, 22)
        Me.toolStripButtonFormat.Text = "格式化"
        '
        'XxxToolStripMenuItem
        '
        Me.XxxToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miAlignLefts, Me.miAlignCenters, Me.miAlignRights, Me.miAlignTops, Me.miAlignMiddles, Me.miAlignBottoms})
        ' Six leaf items; each click handler passes the NetRptAlign member that matches the item's
        ' name.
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
        ' Width, Height and Both map to the NetRptSameSize members of the same names in their
        ' click handlers.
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
        ' Each spacing submenu has a single Make Equal item; this one is horizontal, the next is
        ' vertical.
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
        ' Two items that center the selection in one direction each, through NetRptCenterInForm.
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
        ' Resource icons are converted with ToBitmap before being assigned to ToolStripItem.Image;
        ' LoadMustBtns assigns these two images again on every attach.
        Me.btnUndo.Image = My.Resources.ResIcons.Undo.ToBitmap
        Me.btnUndo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(23, 22)
        Me.btnUndo.Text = "Goto Back"
        '
        'btnRedo
        '
        Me.btnRedo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRedo.Image = My.Resources.ResIcons.Redo.ToBitmap
        Me.btnRedo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRedo.Name = "btnRedo"
        Me.btnRedo.Size = New System.Drawing.Size(23, 22)
        Me.btnRedo.Text = "ToolStripButton1"
        '
        'btnProperties
        '
        Me.btnProperties.Name = "btnProperties"
        ' No DisplayStyle is set for these three buttons, so they keep the ToolStripButton default
        ' of image and text; since no Text is given, only the image appears.
        Me.btnProperties.Size = New System.Drawing.Size(23, 23)
        Me.btnProperties.Image = My.Resources.ResIcons.properties.ToBitmap
        Me.btnProperties.ImageTransparentColor = System.Drawing.Color.Magenta
        '
        'btnToolBox
        '
        Me.btnToolBox.Name = "btnToolBox"
        Me.btnToolBox.Size = New System.Drawing.Size(23, 23)
        Me.btnToolBox.Image = My.Resources.ResIcons.ToolBoxIcon.ToBitmap
        Me.btnToolBox.ImageTransparentColor = System.Drawing.Color.Magenta
        '
        'btnCodeHelper
        '
        Me.btnCodeHelper.Name = "btnCodeHelper"
        Me.btnCodeHelper.Size = New System.Drawing.Size(23, 23)
        Me.btnCodeHelper.Image = My.Resources.ResIcons.CodeHelperIcon.ToBitmap
        Me.btnCodeHelper.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCodeHelper.ToolTipText = "代码帮助"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'btnHelp
        '
        Me.btnHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        ' Help drop-down with the file info and pages info items, both of which need an attached
        ' control to do anything.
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
        'btnExports
        '
        Me.btnExports.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        ' Export drop-down; both items open the same export option form and differ only in the
        ' export type they pass.
        Me.btnExports.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.expToPdf, Me.expToImage})
        Me.btnExports.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExports.Name = "btnExports"
        Me.btnExports.Size = New System.Drawing.Size(44, 22)
        Me.btnExports.Text = "导出"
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
        ' CheckOnClick is not set on these two items, so their click handlers flip Checked
        ' themselves.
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
        ' Four auto-save items that the click handlers keep to a single checked entry through
        ' NoChooseAllAutoSave.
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
        'Me
        '
        Me.m_ToolStrip.Items.Add(Me.btnSave)
        Me.m_ToolStrip.Items.Add(Me.btnSaveAll)
        Me.m_ToolStrip.Items.Add(Me.btnPrint)
        Me.m_ToolStrip.Items.Add(Me.cboZoom)
        Me.m_ToolStrip.Items.Add(Me.toolStripButtonFormat)
        Me.m_ToolStrip.Items.Add(Me.ToolStripSeparator1)
        Me.m_ToolStrip.Items.Add(Me.btnUndo)
        Me.m_ToolStrip.Items.Add(Me.btnRedo)
        Me.m_ToolStrip.Items.Add(Me.btnProperties)
        Me.m_ToolStrip.Items.Add(Me.btnToolBox)
        Me.m_ToolStrip.Items.Add(Me.btnCodeHelper)
        Me.m_ToolStrip.Items.Add(Me.ToolStripSeparator2)
        ' Help, export, ruler and auto-save drop-downs sit after the second separator, at the
        ' right end of this group.
        Me.m_ToolStrip.Items.Add(Me.btnHelp)
        Me.m_ToolStrip.Items.Add(Me.btnExports)
        Me.m_ToolStrip.Items.Add(Me.mnuRulers)
        Me.m_ToolStrip.Items.Add(Me.mnuAutoSaveOpt)

    End Sub

#End Region

#Region "Custom Control Property"
    ''' <summary>
    ''' The currently attached pages control: Nothing until AttachPagesCtl is given one, and set to
    ''' Nothing briefly during every AttachPagesCtl call before the new control is stored.
    ''' </summary>
    Private m_NetPagesCtl As NetPagesCtl
    Public ReadOnly Property NetPagesCtl() As NetPagesCtl
        Get
            Return m_NetPagesCtl
        End Get
    End Property

    ''' <summary>
    ''' Layout choice passed to AttachPagesCtl; MultiBands is the default both for the stored field
    ''' and for the optional parameter.
    ''' </summary>
    Public Enum lbeToolCmdsType As Byte
        MultiBands = 0
        SingleBand = 1
    End Enum

    ''' <summary>
    ''' Written by AttachPagesCtl before ManageCmdsButton runs, because that method switches on this
    ''' value.
    ''' </summary>
    Private m_ToolCmdsType As lbeToolCmdsType = lbeToolCmdsType.MultiBands
    ''' <summary>
    ''' Rebinds the toolbar to a new pages control, or detaches it when oNetPagesCtl is Nothing.
    ''' Handlers on the old control are removed first, so a replaced control no longer reaches this
    ''' toolbar and one attached twice is not subscribed twice. Handlers for the new control are
    ''' added only at the end, after the zoom, ruler and auto-save state is set, so none of those
    ''' setup steps runs them.
    ''' </summary>
    Public Sub AttachPagesCtl(ByVal oNetPagesCtl As NetPagesCtl, _
                       Optional ByVal eToolCmdsType As lbeToolCmdsType = lbeToolCmdsType.MultiBands)
        If (m_NetPagesCtl IsNot Nothing) Then
            RemoveHandler m_NetPagesCtl.ActionAdded, AddressOf Me.OnActionAdded
            RemoveHandler m_NetPagesCtl.ActionListClear, AddressOf Me.OnActionListClear
            RemoveHandler m_NetPagesCtl.ActivePageChanged, AddressOf Me.OnActivePageChanged
            RemoveHandler m_NetPagesCtl.PagePaperChanged, AddressOf Me.OnPagePaperChanged
        End If
        ' Clearing the field before calling ManageUndoRedoButtons sends that method into its
        ' Nothing branch, which disables undo and redo, so no button state from the old control
        ' survives.
        m_NetPagesCtl = Nothing
        ManageUndoRedoButtons()
        m_NetPagesCtl = oNetPagesCtl
        ' Refilling the zoom list also resets its selection to -1, so assigning index 3 below
        ' counts as a change and raises SelectedIndexChanged.
        LoadMustBtns()
        m_ToolCmdsType = eToolCmdsType
        Call ManageCmdsButton()
        ' Index 3 is "100%" in the list built by LoadMustBtns. Because m_NetPagesCtl is already
        ' set, the raised SelectedIndexChanged sets a zoom of 1 on the new control's active root;
        ' with no control attached the handler does nothing. Reordering LoadMustBtns changes which
        ' zoom this default picks.
        If (cboZoom.Items.Count >= 3) Then
            cboZoom.SelectedIndex = 3
        End If

        If (m_NetPagesCtl IsNot Nothing) Then
            ' The ruler checks are read from the active root's parent control, so the menu shows
            ' what that control is currently displaying.
            chkVisibleOfHRuler.Checked = oNetPagesCtl.ActiveRoot.ParentCtl.VisibleOfHRuler
            chkVisibleOfVRuler.Checked = oNetPagesCtl.ActiveRoot.ParentCtl.VisibleOfVRuler

            ' All four auto-save items are unchecked first, so exactly one ends up checked for the
            ' four known options; any other option value leaves none checked.
            Call NoChooseAllAutoSave()
            Select Case (m_NetPagesCtl.AutoSaveOption)
                Case NetRptAutoSaveOption.NoAutoSave
                    miUndoAutoSave.Checked = True
                Case NetRptAutoSaveOption.SavePerOneMinute
                    miAutoSaveOne.Checked = True
                Case NetRptAutoSaveOption.SavePerFiveMinutes
                    miAutoSaveFive.Checked = True
                Case NetRptAutoSaveOption.SavePerTenMinutes
                    miAutoSaveTen.Checked = True

            End Select

            ' These four subscriptions mirror the four RemoveHandler calls above; any event added
            ' here must also be removed there, or a replaced control would keep calling into this
            ' toolbar.
            AddHandler m_NetPagesCtl.ActionAdded, AddressOf Me.OnActionAdded
            AddHandler m_NetPagesCtl.ActionListClear, AddressOf Me.OnActionListClear
            AddHandler m_NetPagesCtl.ActivePageChanged, AddressOf Me.OnActivePageChanged
            AddHandler m_NetPagesCtl.PagePaperChanged, AddressOf Me.OnPagePaperChanged
        End If
    End Sub

    ''' <summary>
    ''' After a paper change, a fixed-percentage zoom (index 3 and up) is reapplied by running the
    ''' zoom handler again with the current selection; for "150%" the root's Zoom is set to 1.5
    ''' again. The fit modes at indexes 0 to 2 are not reapplied here. At index -1 the call happens,
    ''' but the handler's own index check makes it do nothing. The handler never reads its
    ''' EventArgs, so Nothing is passed.
    ''' </summary>
    Private Sub OnPagePaperChanged(ByVal sender As Object, ByVal oPage As RptPage)
        If (cboZoom.SelectedIndex >= 3 OrElse cboZoom.SelectedIndex < 0) Then
            Call cboZoom_SelectedIndexChanged(sender, Nothing)
        End If
    End Sub

#End Region

#Region "Private Method"
    ''' <summary>
    ''' Starts undo and redo disabled; they are turned back on only when ManageUndoRedoButtons finds
    ''' CanUndo or CanRedo true, for example after the next action-added, list-clear or page-change
    ''' event.
    ''' </summary>
    Private Sub ManageCmdsButton()
            btnUndo.Enabled = False
            btnRedo.Enabled = False

            Select Case (m_ToolCmdsType)
                Case lbeToolCmdsType.MultiBands
                Case lbeToolCmdsType.SingleBand
            End Select
    End Sub
#End Region


    ''' <summary>
    ''' Every change to the action list reaches the toolbar through this handler and the next two,
    ''' and each one only recomputes the undo and redo buttons; if an event is raised off the
    ''' toolbar's thread, SetBtnEnabled moves the update onto it.
    ''' </summary>
    Private Sub OnActionAdded(ByVal sender As Object)
        Call ManageUndoRedoButtons()
    End Sub

    Private Sub OnActionListClear(ByVal sender As Object)
        Call ManageUndoRedoButtons()
    End Sub

    Private Sub OnActivePageChanged(ByVal sender As Object, ByVal e As lbDrawEngine.dorteVel.Shapes.RptActivePageChangedArgs)
        Call ManageUndoRedoButtons()
    End Sub

    ''' <summary>
    ''' The align handlers need an attached control with an active page, and they act on that page's
    ''' current Selection.
    ''' </summary>
    Private Sub miAlignLefts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miAlignLefts.Click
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

    ''' <summary>
    ''' Same-size handlers pass the NetRptSameSize member matching the item; how the reference size
    ''' is chosen is up to Selection.MakeSameSize.
    ''' </summary>
    Private Sub miSameWidth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miSameWidth.Click
        Me.NetPagesCtl.ActiveRoot.ActivePage.Selection.MakeSameSize(NetRptSameSize.Width)
    End Sub

    Private Sub miSameHeight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miSameHeight.Click
        Me.NetPagesCtl.ActiveRoot.ActivePage.Selection.MakeSameSize(NetRptSameSize.Height)
    End Sub

    Private Sub miSameBoth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miSameBoth.Click
        Me.NetPagesCtl.ActiveRoot.ActivePage.Selection.MakeSameSize(NetRptSameSize.Both)
    End Sub

    ''' <summary>
    ''' Equal spacing applies to the selection of the active page, horizontally here and vertically
    ''' in the next handler.
    ''' </summary>
    Private Sub miHMakeEqual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miHMakeEqual.Click
        Me.NetPagesCtl.ActiveRoot.ActivePage.Selection.HorizontalSpacingEqual()
    End Sub

    Private Sub miVMakeEqual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miVMakeEqual.Click
        Me.NetPagesCtl.ActiveRoot.ActivePage.Selection.VerticalSpacingEqual()
    End Sub

    ''' <summary>
    ''' Centering goes through the same Selection path, with the direction chosen by the
    ''' NetRptCenterInForm member.
    ''' </summary>
    Private Sub miHCenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miHCenter.Click
        Me.NetPagesCtl.ActiveRoot.ActivePage.Selection.CenterInForm(NetRptCenterInForm.Horizontally)
    End Sub

    Private Sub miVCenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miVCenter.Click
        Me.NetPagesCtl.ActiveRoot.ActivePage.Selection.CenterInForm(NetRptCenterInForm.Vertically)
    End Sub

    ''' <summary>
    ''' Save goes through the NetPagesCtl property, so a control must be attached; Save All below
    ''' checks for Nothing first.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Call Me.NetPagesCtl.Save()
    End Sub

    ''' <summary>
    ''' The clicked button is passed on as the sender to ShowPrintDialog; with no control attached,
    ''' a critical message box is shown instead.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If (m_NetPagesCtl IsNot Nothing) Then
            Call Me.NetPagesCtl.ShowPrintDialog(sender)
        Else
            MsgBox("NetPagesCtl is nothing!", MsgBoxStyle.Critical)
        End If
    End Sub

    ''' <summary>
    ''' Items.Clear runs before the adds, so attaching again does not duplicate entries. The list
    ''' order is shared with cboZoom_SelectedIndexChanged and AttachPagesCtl: indexes 0 to 2 are the
    ''' fit modes, handled by index alone, and every entry from index 3 on must be a number followed
    ''' by "%", because those entries are parsed from their text.
    ''' </summary>
    Private Sub LoadMustBtns()
        btnUndo.Image = My.Resources.ResIcons.Undo.ToBitmap()
        btnRedo.Image = My.Resources.ResIcons.Redo.ToBitmap()
        cboZoom.Items.Clear()
        With cboZoom.Items
            .Add("Fit Screen")
            .Add("Fit Screen Width")
            .Add("Fit Screen Height")
            .Add("100%")
            .Add("25%")
            .Add("50%")
            .Add("75%")
            .Add("125%")
            .Add("150%")
            .Add("200%")
            .Add("250%")
            .Add("300%")
        End With

    End Sub

    ''' <summary>
    ''' Shows the file information of the attached control; with no control attached the click does
    ''' nothing.
    ''' </summary>
    Private Sub hlpFileInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hlpFileInfo.Click
        If (Me.m_NetPagesCtl IsNot Nothing) Then
            Me.m_NetPagesCtl.DisplayRootFileInfo()
        End If
    End Sub

    ''' <summary>
    ''' Undo runs on the active page's ActionManager. The buttons are recomputed right after,
    ''' because CanUndo and CanRedo may differ once a step has been undone.
    ''' </summary>
    Private Sub btnUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndo.Click
        If m_NetPagesCtl IsNot Nothing Then
            If m_NetPagesCtl.ActiveRoot.ActivePage IsNot Nothing Then
                ' The With block evaluates the ActionManager path once, so the undo and the
                ' refresh that follows both use the same manager.
                With m_NetPagesCtl.ActiveRoot.ActivePage.ActionManager
                    .ExecUndo(sender)
                    Call ManageUndoRedoButtons()
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the undo handler, using ExecRedo on the same per-page manager.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        If m_NetPagesCtl IsNot Nothing Then
            If m_NetPagesCtl.ActiveRoot.ActivePage IsNot Nothing Then
                With m_NetPagesCtl.ActiveRoot.ActivePage.ActionManager
                    .ExecRedo(sender)
                    Call ManageUndoRedoButtons()
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' The properties and toolbox forms are opened through the control's NetPageCtl, not through
    ''' the active root.
    ''' </summary>
    Private Sub btnProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProperties.Click
        If m_NetPagesCtl IsNot Nothing Then
            m_NetPagesCtl.NetPageCtl.ShowPropertiesForm()
        End If
    End Sub

    Private Sub btnToolBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToolBox.Click
        If m_NetPagesCtl IsNot Nothing Then
            m_NetPagesCtl.NetPageCtl.ShowToolBoxForm()
        End If
    End Sub

    ''' <summary>
    ''' Opens the code helper form of the attached control; with no control attached the click does
    ''' nothing.
    ''' </summary>
    Private Sub btnCodeHelper_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCodeHelper.Click
        If (Me.m_NetPagesCtl IsNot Nothing) Then
            Call m_NetPagesCtl.DisplayVBCodeHelperForm()
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the undo and redo state on each tick, guarded by the same Nothing check as the
    ''' click handlers.
    ''' </summary>
    Private Sub tmrAutoTask_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (Me.m_NetPagesCtl IsNot Nothing) Then
            Call ManageUndoRedoButtons()
        End If
    End Sub

    ''' <summary>
    ''' There are three outcomes: with no control, both buttons are disabled; with a control and an
    ''' active page, each button follows CanUndo or CanRedo; with a control but no active page, both
    ''' buttons keep their current state.
    ''' </summary>
    Private Sub ManageUndoRedoButtons()
        If m_NetPagesCtl IsNot Nothing Then
            If m_NetPagesCtl.ActiveRoot.ActivePage IsNot Nothing Then
                ' Both buttons read from the same manager, because With evaluates the expression
                ' once.
                With m_NetPagesCtl.ActiveRoot.ActivePage.ActionManager
                    SetBtnEnabled(btnUndo, .CanUndo())
                    SetBtnEnabled(btnRedo, .CanRedo())
                End With
            End If
        Else
            Me.btnUndo.Enabled = False
            Me.btnRedo.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Matches the signature of SetBtnEnabled so that method can be handed to Control.Invoke.
    ''' </summary>
    Public Delegate Sub SetBtnEnabledCallback(ByVal btn As ToolStripButton, ByVal bEnabled As Boolean)
    ''' <summary>
    ''' Controls must be changed on the thread that created them. When called from another thread,
    ''' this method uses Invoke to run itself on the strip's thread and waits for it to finish;
    ''' there, InvokeRequired is false and the Else branch sets Enabled.
    ''' </summary>
    Public Sub SetBtnEnabled(ByVal btn As ToolStripButton, ByVal bEnabled As Boolean)
        If (m_ToolStrip.InvokeRequired) Then
            Dim d As New SetBtnEnabledCallback(AddressOf SetBtnEnabled)
            m_ToolStrip.Invoke(d, New Object() {btn, bEnabled})
        Else
            btn.Enabled = bEnabled
        End If
    End Sub

    ''' <summary>
    ''' Save All is skipped when no control is attached.
    ''' </summary>
    Private Sub btnSaveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveAll.Click
        If Me.NetPagesCtl IsNot Nothing Then

            Me.NetPagesCtl.SaveAll()
        End If
    End Sub

    ''' <summary>
    ''' Maps the selected index to a zoom mode: 0, 1 and 2 call the fit methods on the active root,
    ''' and any higher index is parsed from the item text. An index of -1, or no attached control,
    ''' does nothing, which AttachPagesCtl and OnPagePaperChanged both rely on.
    ''' </summary>
    Private Sub cboZoom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboZoom.SelectedIndexChanged
        If (cboZoom.SelectedIndex >= 0 AndAlso m_NetPagesCtl IsNot Nothing) Then
            Dim fZoom As Single
            Select Case (cboZoom.SelectedIndex)
                Case 0
                    m_NetPagesCtl.ActiveRoot.FitToScreen()
                Case 1
                    Me.NetPagesCtl.ActiveRoot.FitToScreenWidth()
                Case 2
                    m_NetPagesCtl.ActiveRoot.FitToScreenHeight()
                Case Else
                    Dim sPercent As String
                    sPercent = cboZoom.Text
                    ' Only the text before the "%" sign is kept, so "250%" becomes "250"; TxtToNum
                    ' turns that into 250, and dividing by 100 gives a Zoom of 2.5.
                    sPercent = LeftString(sPercent, "%")
                    fZoom = CSng(TxtToNum(sPercent) / 100)
                    Me.NetPagesCtl.ActiveRoot.Zoom = fZoom
            End Select
        End If

    End Sub

    ''' <summary>
    ''' The pages info form gets the attached control and is shown modally; a form shown with
    ''' ShowDialog is not disposed when it closes, so Dispose is called explicitly.
    ''' </summary>
    Private Sub hlpPagesInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hlpPagesInfo.Click
        If (Me.m_NetPagesCtl IsNot Nothing) Then
            Dim oFrmPagesInfo As New frmPagesInfo(Me.m_NetPagesCtl)
            Call oFrmPagesInfo.ShowDialog()
            oFrmPagesInfo.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' The export option form is built for PDF output with AllOpenedPages as its page scope, and it
    ''' is disposed after the modal dialog closes, whatever its result.
    ''' </summary>
    Private Sub expToPdf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles expToPdf.Click
        If (Me.m_NetPagesCtl IsNot Nothing) Then
            Dim oFrmExportOption As New frmExportOption(Me.NetPagesCtl, _
                                                        NetRptExportType.PdfFile, _
                                                        NetRptPrintOption.AllOpenedPages)
            If (oFrmExportOption.ShowDialog() = DialogResult.OK) Then
            End If
            oFrmExportOption.Dispose()

        End If
    End Sub

    ''' <summary>
    ''' Same flow as the PDF export, with ImageFile as the export type.
    ''' </summary>
    Private Sub expToImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles expToImage.Click
        If (Me.m_NetPagesCtl IsNot Nothing) Then
            Dim oFrmExportOption As New frmExportOption(Me.NetPagesCtl, _
                                                        NetRptExportType.ImageFile, _
                                                        NetRptPrintOption.AllOpenedPages)
            If (oFrmExportOption.ShowDialog() = DialogResult.OK) Then
            End If
            oFrmExportOption.Dispose()

        End If
    End Sub

    ''' <summary>
    ''' The handler flips Checked itself and then writes the new value both to the active root's
    ''' parent control, which changes the display now, and to GlobalConfigFile. With no control
    ''' attached, the check still flips but nothing else changes.
    ''' </summary>
    Private Sub chkVisibleOfHRuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVisibleOfHRuler.Click
        chkVisibleOfHRuler.Checked = Not chkVisibleOfHRuler.Checked
        If (Me.m_NetPagesCtl IsNot Nothing) Then
            Me.m_NetPagesCtl.ActiveRoot.ParentCtl().VisibleOfHRuler = chkVisibleOfHRuler.Checked
            Me.m_NetPagesCtl.GlobalConfigFile.VisibleOfHRuler = chkVisibleOfHRuler.Checked
        End If
    End Sub

    ''' <summary>
    ''' Vertical counterpart of the horizontal ruler handler, writing VisibleOfVRuler in the same
    ''' two places.
    ''' </summary>
    Private Sub chkVisibleOfVRuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVisibleOfVRuler.Click
        chkVisibleOfVRuler.Checked = Not chkVisibleOfVRuler.Checked
        If (Me.m_NetPagesCtl IsNot Nothing) Then
            Me.m_NetPagesCtl.ActiveRoot.ParentCtl().VisibleOfVRuler = chkVisibleOfVRuler.Checked
            Me.m_NetPagesCtl.GlobalConfigFile.VisibleOfVRuler = chkVisibleOfVRuler.Checked
        End If
    End Sub

    ''' <summary>
    ''' Unchecks every auto-save item; callers then check the one matching the current option, so
    ''' the four items behave as a single choice.
    ''' </summary>
    Private Sub NoChooseAllAutoSave()
        miUndoAutoSave.Checked = False
        miAutoSaveOne.Checked = False
        miAutoSaveFive.Checked = False
        miAutoSaveTen.Checked = False
    End Sub


    ''' <summary>
    ''' Each auto-save handler writes the option to the control first and then updates the checks;
    ''' with no control attached, neither the option nor the checks change.
    ''' </summary>
    Private Sub miUndoAutoSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miUndoAutoSave.Click
        If (Me.m_NetPagesCtl IsNot Nothing) Then
            Me.m_NetPagesCtl.AutoSaveOption = NetRptAutoSaveOption.NoAutoSave
            Call NoChooseAllAutoSave()
            miUndoAutoSave.Checked = True
        End If
    End Sub

    Private Sub miAutoSaveOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miAutoSaveOne.Click
        If (Me.m_NetPagesCtl IsNot Nothing) Then
            Me.m_NetPagesCtl.AutoSaveOption = NetRptAutoSaveOption.SavePerOneMinute
            Call NoChooseAllAutoSave()
            miAutoSaveOne.Checked = True
        End If
    End Sub

    Private Sub miAutoSaveFive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miAutoSaveFive.Click
        If (Me.m_NetPagesCtl IsNot Nothing) Then
            Me.m_NetPagesCtl.AutoSaveOption = NetRptAutoSaveOption.SavePerFiveMinutes
            Call NoChooseAllAutoSave()
            miAutoSaveFive.Checked = True
        End If
    End Sub

    Private Sub miAutoSaveTen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miAutoSaveTen.Click
        If (Me.m_NetPagesCtl IsNot Nothing) Then
            Me.m_NetPagesCtl.AutoSaveOption = NetRptAutoSaveOption.SavePerTenMinutes
            Call NoChooseAllAutoSave()
            miAutoSaveTen.Checked = True
        End If
    End Sub

End Class
End Namespace
