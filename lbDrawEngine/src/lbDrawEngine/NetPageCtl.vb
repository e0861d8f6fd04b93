Imports System.Windows.Forms
Imports priraRex.lbnFiles
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.Enums
Imports lbDrawEngine.dorteVel
Imports lbDrawEngine.dorteVel.Shapes
Imports lbDrawEngine.dorteVel.Shapes.Editors
Imports lbDrawEngine.dorteVel.Shapes.ReportMenus

Namespace lbDrawEngine

    Partial Public MustInherit Class NetScrollBase
        Public Sub New()
            m_Zoom = 1
            m_PaperBackColor = Color.White
            CreateHS_VS()
            SetControlBufferType(1)
        End Sub

        ''' <summary>
        ''' Where the paper's top-left corner sits in the control, before scrolling.
        ''' </summary>
        Protected Overridable Function GetPaperOrigin() As Point
            Return New Point(GetVRulerWidth(), GetHRulerHeight())
        End Function

        ''' <summary>
        ''' Shows the scroll bars the zoomed paper needs, places them and sets the paper origin.
        ''' </summary>
        Protected Sub LayoutPaper()
            m_DrawingRect = ClientRectangle
            Dim ptOrigin As Point = GetPaperOrigin()
            Dim bVS As Boolean = Paper.Height * Zoom + ptOrigin.Y > m_DrawingRect.Height
            Dim bHS As Boolean = Paper.Width * Zoom + ptOrigin.X > m_DrawingRect.Width
            BeginUpdate()
            SetScrollVisible(True, bVS)
            SetScrollVisible(False, bHS)
            If bVS Then SetScrollBarBounds(True, New Rectangle(m_DrawingRect.Right - C_H_VS_Size, 0, C_H_VS_Size, m_DrawingRect.Height - If(bHS, C_H_VS_Size, 0)))
            If bHS Then SetScrollBarBounds(False, New Rectangle(0, m_DrawingRect.Bottom - C_H_VS_Size, m_DrawingRect.Width - If(bVS, C_H_VS_Size, 0), C_H_VS_Size))
            If Not bVS Then m_ScrollBaseInfo.OffsetY = 0
            If Not bHS Then m_ScrollBaseInfo.OffsetX = 0
            m_ScrollBaseInfo.CoordPt = ptOrigin
            m_DrawingRect.Width -= GetVSWidth()
            m_DrawingRect.Height -= GetHSHeight()
            EndUpdate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Not OnCanPaint() Then Return
            m_IsDrawing = True
            Try
                LayoutPaper()
                e.Graphics.Clear(BackColor)
                Dim rcPaper As Rectangle = PaintPaperBackgroud(e.Graphics)
                DrawHRuler(e.Graphics, rcPaper)
                DrawVRuler(e.Graphics, rcPaper)
                PaintOnPaper(e)
            Finally
                m_IsDrawing = False
            End Try
        End Sub

        ''' <summary>
        ''' A point of the control turned into a paper point.
        ''' </summary>
        Public Function ScreenPtToClient(ByVal screenPt As Point) As Point
            Return PtToClient(screenPt)
        End Function
    End Class

    ''' <summary>
    ''' One page on screen: the root of its shapes (IRoot). Mouse input reaches the page in paper
    ''' coordinates; shapes raise ShapeSelected, ClickShape and the other events through it.
    ''' </summary>
    Partial Public Class NetPageCtl
        Inherits NetScrollBase
        Implements IRoot

        Public Event ProcessCmdKeyEvent(ByRef msg As Message, ByVal keyData As Keys)

        Private m_ActivePage As RptPage
        Private m_Style As Style
        Private m_Language As NetRptLanguage = NetRptLanguage.China
        Private m_MenuManager As MenuManager
        Private m_ShapeCreator As RptShapeCreator
        Private m_EditorManager As EditorManager
        Private m_EditingControl As TextBoxEditor
        Private m_FileMonitor As CFileMonitor
        Private m_FileOP As RptFileOP
        Private m_TempWR As RptTempWR
        Private m_AppPath As String = ""
        Private m_ReadOnly As Boolean = False
        Private m_Changed As Boolean = False
        Private m_DefaultPaper As lbcDocumentPaper
        Private m_Margins As New Padding(10)
        Private m_PaperSizeSameAsControl As Boolean = False
        Private m_NetPagesCtl As NetPagesCtl

        Public Property NotFireBoundsChange As Boolean Implements IRoot.NotFireBoundsChange

        Public Sub New()
            MyBase.New()
            Me.Font = New Font("Verdana", 9.0!)
            AttachPage(CreatePage())
        End Sub

        Friend Sub New(ByVal oNetPagesCtl As NetPagesCtl)
            Me.New()
            m_NetPagesCtl = oNetPagesCtl
        End Sub

        Public ReadOnly Property NetPagesCtl As NetPagesCtl
            Get
                Return m_NetPagesCtl
            End Get
        End Property

#Region "margins and paper"
        Public Property MarginLeft As Integer
            Get
                Return m_Margins.Left
            End Get
            Set(ByVal value As Integer)
                m_Margins.Left = value : Invalidate()
            End Set
        End Property
        Public Property MarginTop As Integer
            Get
                Return m_Margins.Top
            End Get
            Set(ByVal value As Integer)
                m_Margins.Top = value : Invalidate()
            End Set
        End Property
        Public Property MarginRight As Integer
            Get
                Return m_Margins.Right
            End Get
            Set(ByVal value As Integer)
                m_Margins.Right = value : Invalidate()
            End Set
        End Property
        Public Property MarginBottom As Integer
            Get
                Return m_Margins.Bottom
            End Get
            Set(ByVal value As Integer)
                m_Margins.Bottom = value : Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' When set, the page follows the control's size (less the margins).
        ''' </summary>
        Public Property PaperSizeSameAsControl As Boolean
            Get
                Return m_PaperSizeSameAsControl
            End Get
            Set(ByVal value As Boolean)
                m_PaperSizeSameAsControl = value
                If value Then DoSizeSameAsControl()
            End Set
        End Property

        Public Sub DoSizeSameAsControl()
            Dim nW As Integer = Math.Max(1, CInt((ClientSize.Width - m_Margins.Horizontal) / Zoom))
            Dim nH As Integer = Math.Max(1, CInt((ClientSize.Height - m_Margins.Vertical) / Zoom))
            If HasPage() Then
                ActivePage.Paper.SetPaper(lbePaperType.ptCustom, lbeScaleMode.smPixel, New SizeF(nW, nH), If(nW > nH, 2, 1))
                ActivePage.UpdateSizeFromPaper()
                Paper.CopyFrom(ActivePage.Paper)
            End If
            Invalidate()
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            If m_PaperSizeSameAsControl AndAlso HasPage() Then DoSizeSameAsControl()
        End Sub

        Protected Overrides Function GetPaperOrigin() As Point
            Dim pt As Point = MyBase.GetPaperOrigin()
            Return New Point(pt.X + m_Margins.Left, pt.Y + m_Margins.Top)
        End Function

        Protected Overrides Sub OnPaintPaperBackgroud(ByVal g As Graphics, ByRef oPaperRect As Rectangle)
            Using oBrush As New SolidBrush(PaperBackColor)
                g.FillRectangle(oBrush, oPaperRect)
            End Using
        End Sub

        ''' <summary>
        ''' Paints the active page on the control.
        ''' </summary>
        Protected Overrides Sub OnPaintOnPaper(ByVal e As PaintEventArgs)
            If Not HasPage() Then Return
            Dim eg As New ExtendedGraphics(GdiManager(), e.Graphics)
            Dim dr As New ReportDrawArgs(ScreenDrawer, GdiManager(), eg, MainDrawingRect, ScreenDrawer.Paper, lbeDrawingTarget.ToScreen)
            ActivePage.Paint(Me, dr)
        End Sub

        Public Function GetClipRect(ByVal nDrawingTarget As Byte) As Rectangle Implements IRoot.GetClipRect
            If nDrawingTarget = lbeDrawingTarget.ToScreen Then Return MainDrawingRect
            Return New Rectangle(0, 0, Paper.Width, Paper.Height)
        End Function

        Public Function GetDefaultPaper() As lbcDocumentPaper Implements IRoot.GetDefaultPaper
            If m_DefaultPaper Is Nothing Then m_DefaultPaper = New lbcDocumentPaper(Paper)
            Return m_DefaultPaper
        End Function
#End Region

#Region "mouse and keys"
        Protected Overrides Sub OnClientMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnClientMouseDown(e)
            If HasPage() Then ActivePage.OnMouseDown(Me, e)
        End Sub
        Protected Overrides Sub OnClientMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnClientMouseMove(e)
            If HasPage() Then ActivePage.OnMouseMove(Me, e)
        End Sub
        Protected Overrides Sub OnClientMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnClientMouseUp(e)
            If HasPage() Then ActivePage.OnMouseUp(Me, e)
        End Sub
        Protected Overrides Sub OnClientMouseClick(ByVal e As MouseEventArgs)
            MyBase.OnClientMouseClick(e)
            If HasPage() Then ActivePage.OnMouseClick(Me, e)
        End Sub
        Protected Overrides Sub OnClientMouseDoubleClick(ByVal e As MouseEventArgs)
            MyBase.OnClientMouseDoubleClick(e)
            If HasPage() Then ActivePage.OnMouseDoubleClick(Me, e)
        End Sub
        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If HasPage() Then ActivePage.OnKeyDown(Me, e)
        End Sub
        Protected Overrides Sub OnKeyUp(ByVal e As KeyEventArgs)
            MyBase.OnKeyUp(e)
            If HasPage() Then ActivePage.OnKeyUp(Me, e)
        End Sub
        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If HasPage() Then ActivePage.OnKeyPress(Me, e)
        End Sub
        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
            RaiseEvent ProcessCmdKeyEvent(msg, keyData)
            If HasPage() AndAlso ActivePage.ProcessCmdKey(msg, keyData) Then Return True
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function

        Public Sub RestoreCursor() Implements IRoot.RestoreCursor
            Cursor = Cursors.Default
        End Sub
        Public Sub UpdateCursor(ByVal oNewCursor As Cursor) Implements IRoot.UpdateCursor
            If Not oNewCursor Is Nothing Then Cursor = oNewCursor
        End Sub
#End Region

#Region "pages"
        Public ReadOnly Property ActivePage As RptPage Implements IRoot.ActivePage
            Get
                Return m_ActivePage
            End Get
        End Property

        Public Function HasPage() As Boolean Implements IRoot.HasPage
            Return Not m_ActivePage Is Nothing
        End Function

        Public Function CreatePage(Optional ByVal nPageType As Byte = 0) As RptPage Implements IRoot.CreatePage
            Dim oPage As New RptPage(Me, True)
            oPage.UpdateSizeFromPaper()
            Return oPage
        End Function

        Public Sub AttachPage(ByVal oPage As RptPage) Implements IRoot.AttachPage
            m_ActivePage = oPage
            If Not oPage Is Nothing Then
                Paper.CopyFrom(oPage.Paper)
                If m_PaperSizeSameAsControl Then DoSizeSameAsControl()
            End If
            Invalidate()
        End Sub

        Public Function ReadFromSubfile(ByVal oRootFile As FRootFile, ByVal sPageSubfileName As String, ByVal bOpenThisPage As Boolean) As RptPage Implements IRoot.ReadFromSubfile
            Dim oPage As New RptPage(Me, False)
            If bOpenThisPage Then AttachPage(oPage)
            oPage.ReadFromSubfile(oRootFile, sPageSubfileName)
            If bOpenThisPage Then AttachPage(oPage)
            Return oPage
        End Function

        ''' <summary>
        ''' Reads the active page from a stream written by its Write.
        ''' </summary>
        Public Sub LoadFile(ByVal oStream As IO.Stream)
            BeginUpdate()
            Try
                ActivePage.Read(New IO.BinaryReader(oStream))
            Finally
                EndUpdate()
            End Try
            AttachPage(ActivePage)
        End Sub

        Public Sub ExportToPdf(ByVal sPdfFile As String, ByVal oPage As RptPage, Optional ByVal bOpenThisFile As Boolean = False) Implements IRoot.ExportToPdf
            Dim oPdf As New lbnOutput.lbcToPdfFile(Me, sPdfFile)
            If oPdf.OpenFileForWrite() Then
                oPdf.WritePageToFile(oPage, 0)
                oPdf.CloseFile(bOpenThisFile)
            End If
        End Sub

        Public Sub OnPagePaperChanged(ByVal oPage As RptPage)
            RaiseEvent PagePaperChanged(Me, oPage)
        End Sub

        Public Sub CreatePageToolButtons(ByVal oToolStrip As ToolStrip) Implements IRoot.CreatePageToolButtons
            Dim oButtons As New Tools.RptPageToolButtons(Me, oToolStrip, 0)
        End Sub
#End Region

#Region "IRoot plumbing"
        Public Function ParentCtl() As NetPageCtl Implements IRoot.ParentCtl
            Return Me
        End Function

        Friend Sub F_AttachEditControl(ByVal oEditor As ShapeEditorBase)
            If Not Controls.Contains(oEditor.Control) Then Controls.Add(oEditor.Control)
        End Sub

        Public Sub AddLog(ByVal sLogMsg As String) Implements IRoot.AddLog
            Debug.WriteLine(sLogMsg)
        End Sub

        Private Sub IRoot_RefreshMe() Implements IRoot.RefreshMe
            RefreshMe()
        End Sub
        Private Function IRoot_GdiManager() As GdiManager Implements IRoot.GdiManager
            Return GdiManager()
        End Function
        Public Function SelectedMarkBackColor() As Color Implements IRoot.SelectedMarkBackColor
            Return Color.White
        End Function
        Public Function MouseHitTestBackColor() As Color Implements IRoot.MouseHitTestBackColor
            Return Color.LightYellow
        End Function
        Public Function SelectedMarkForeColor() As Color Implements IRoot.SelectedMarkForeColor
            Return Color.Black
        End Function

        Public ReadOnly Property Style As Style Implements IRoot.Style
            Get
                If m_Style Is Nothing Then m_Style = New Style(True)
                Return m_Style
            End Get
        End Property
        Public Property Language As NetRptLanguage Implements IRoot.Language
            Get
                Return m_Language
            End Get
            Set(ByVal value As NetRptLanguage)
                m_Language = value
            End Set
        End Property
        Public ReadOnly Property MenuManager As MenuManager Implements IRoot.MenuManager
            Get
                If m_MenuManager Is Nothing Then m_MenuManager = New MenuManager(Me)
                Return m_MenuManager
            End Get
        End Property
        Public ReadOnly Property ShapeCreator As RptShapeCreator Implements IRoot.ShapeCreator
            Get
                If m_ShapeCreator Is Nothing Then m_ShapeCreator = New RptShapeCreator(Me)
                Return m_ShapeCreator
            End Get
        End Property
        Public Overrides Property Zoom As Single Implements IRoot.Zoom
            Get
                Return MyBase.Zoom
            End Get
            Set(ByVal value As Single)
                MyBase.Zoom = value
            End Set
        End Property
        Public Property Changed As Boolean Implements IRoot.Changed
            Get
                Return m_Changed
            End Get
            Set(ByVal value As Boolean)
                m_Changed = value
            End Set
        End Property
        Private Function IRoot_RectToScreen(ByVal clientRC As Rectangle) As Rectangle Implements IRoot.RectToScreen
            Return RectToScreen(clientRC)
        End Function
        Private Function IRoot_PointToScreen(ByVal clientPt As Point) As Point Implements IRoot.PointToScreen
            Return PtToScreen(clientPt)
        End Function
        Public Sub PointsToScreen(ByRef clientPts() As Point) Implements IRoot.PointsToScreen
            For i As Integer = 0 To clientPts.GetUpperBound(0)
                clientPts(i) = PtToScreen(clientPts(i))
            Next
        End Sub
        Private Sub IRoot_BeginUpdate() Implements IRoot.BeginUpdate
            BeginUpdate()
        End Sub
        Private Sub IRoot_EndUpdate(Optional ByVal bForceRefresh As Boolean = False) Implements IRoot.EndUpdate
            EndUpdate(bForceRefresh)
        End Sub
        Private Function IRoot_IsUpdating() As Boolean Implements IRoot.IsUpdating
            Return IsUpdating()
        End Function
        Public Function GetOpenFile() As String Implements IRoot.GetOpenFile
            Using dlg As New OpenFileDialog
                If dlg.ShowDialog() = DialogResult.OK Then Return dlg.FileName
            End Using
            Return ""
        End Function
        Public ReadOnly Property EditingControl As TextBoxEditor Implements IRoot.EditingControl
            Get
                If m_EditingControl Is Nothing Then m_EditingControl = New TextBoxEditor(Me, "TextBoxEditor")
                Return m_EditingControl
            End Get
        End Property
        Public ReadOnly Property EditorManager As EditorManager Implements IRoot.EditorManager
            Get
                If m_EditorManager Is Nothing Then m_EditorManager = New EditorManager(Me)
                Return m_EditorManager
            End Get
        End Property
        Public ReadOnly Property FileOP As RptFileOP Implements IRoot.FileOP
            Get
                If m_FileOP Is Nothing Then m_FileOP = New RptFileOP(Me)
                Return m_FileOP
            End Get
        End Property
        Public ReadOnly Property TempWR As RptTempWR Implements IRoot.TempWR
            Get
                If m_TempWR Is Nothing Then m_TempWR = New RptTempWR(Me)
                Return m_TempWR
            End Get
        End Property
        Public Function GetTempPath() As String Implements IRoot.GetTempPath
            Return IO.Path.GetTempPath()
        End Function
        Public ReadOnly Property FileMonitor As CFileMonitor Implements IRoot.FileMonitor
            Get
                If m_FileMonitor Is Nothing Then m_FileMonitor = New CFileMonitor(Me)
                Return m_FileMonitor
            End Get
        End Property
        Public Property AppPath As String Implements IRoot.AppPath
            Get
                Return m_AppPath
            End Get
            Set(ByVal value As String)
                m_AppPath = value
            End Set
        End Property
        Public Function F_CreateContextMenuStrip() As ContextMenuStrip Implements IRoot.F_CreateContextMenuStrip
            Dim oMenu As New ContextMenuStrip
            Me.ContextMenuStrip = oMenu
            Return oMenu
        End Function
        Public Sub OnClickContextMenuItem(ByVal sender As Object, ByVal e As MenuArgs) Implements IRoot.OnClickContextMenuItem
            If HasPage() AndAlso Not ActivePage.SelectedItem Is Nothing Then ActivePage.SelectedItem.OnClickContextMenuItem(sender, e)
        End Sub
        Public Sub FitToScreen() Implements IRoot.FitToScreen
            If Not HasPage() Then Return
            Zoom = CSng(Math.Min((ClientSize.Width - m_Margins.Horizontal) / Math.Max(1, Paper.Width), (ClientSize.Height - m_Margins.Vertical) / Math.Max(1, Paper.Height)))
        End Sub
        Public Sub FitToScreenWidth() Implements IRoot.FitToScreenWidth
            If HasPage() Then Zoom = CSng((ClientSize.Width - m_Margins.Horizontal) / Math.Max(1, Paper.Width))
        End Sub
        Public Sub FitToScreenHeight() Implements IRoot.FitToScreenHeight
            If HasPage() Then Zoom = CSng((ClientSize.Height - m_Margins.Vertical) / Math.Max(1, Paper.Height))
        End Sub
        Public Sub DisplayVBCodeHelperForm(ByVal oShape As RptShapeBase) Implements IRoot.DisplayVBCodeHelperForm
            If Not m_NetPagesCtl Is Nothing Then m_NetPagesCtl.DisplayVBCodeHelperForm(oShape)
        End Sub
        Public Property [ReadOnly] As Boolean Implements IRoot.ReadOnly
            Get
                Return m_ReadOnly
            End Get
            Set(ByVal value As Boolean)
                m_ReadOnly = value
            End Set
        End Property
#End Region

#Region "events"
        Public Event ShapeResize(ByVal sender As Object, e As RptShapeSizeArgs) Implements IRoot.ShapeResize
        Public Event ShapeResizeEnd(ByVal sender As Object, e As RptShapeSizeArgs) Implements IRoot.ShapeResizeEnd
        Public Event ShapeResizing(ByVal sender As Object, e As RptShapeSizeArgs) Implements IRoot.ShapeResizing
        Public Event ShapeLocationChanged(ByVal sender As Object, e As RptShapeLocationArgs) Implements IRoot.ShapeLocationChanged
        Public Event ShapeLocationChangedEnd(ByVal sender As Object, ByVal e As RptShapeLocationArgs) Implements IRoot.ShapeLocationChangedEnd
        Public Event ShapeLocationChanging(ByVal sender As Object, ByVal e As RptShapeLocationArgs) Implements IRoot.ShapeLocationChanging
        Public Event ShapeDockChanged(ByVal sender As Object, ByVal e As RptShapeDockArgs) Implements IRoot.ShapeDockChanged
        Public Event ShapeAdded(ByVal sender As Object, oShape As RptShapeBase) Implements IRoot.ShapeAdded
        Public Event ShapeRemoved(ByVal sender As Object, oShape As RptShapeBase) Implements IRoot.ShapeRemoved
        Public Event ShapeStateChanged(ByVal sender As Object, ByVal e As RptShapeStateArgs) Implements IRoot.ShapeStateChanged
        Public Event ShapeNameTextChanged(ByVal sender As Object, ByVal e As RptShapeNameTextArgs) Implements IRoot.ShapeNameTextChanged
        Public Event ShapeSelected(ByVal sender As Object, oShape As RptShapeBase) Implements IRoot.ShapeSelected
        Public Event BeforeShapeSelected(ByVal sender As Object, e As RptBeforeShapeSelectedArgs) Implements IRoot.BeforeShapeSelected
        Public Event ShapeStyleChanged(ByVal sender As Object, ByVal e As RptStyleChangedArgs) Implements IRoot.ShapeStyleChanged
        Public Event ShapePackageChanged(ByVal sender As Object, ByVal e As RptPackageChangedArgs) Implements IRoot.ShapePackageChanged
        Public Event ActionAdded(sender As Object) Implements IRoot.ActionAdded
        Public Event ActionListClear(sender As Object) Implements IRoot.ActionListClear
        Public Event PageChanged(ByVal sender As Object, oPage As RptPage) Implements IRoot.PageChanged
        Public Event PageLoaded(ByVal sender As Object, oPage As RptPage) Implements IRoot.PageLoaded
        Public Event PageSaved(ByVal sender As Object, oPage As RptPage) Implements IRoot.PageSaved
        Public Event PageClosed(ByVal sender As Object, oPage As RptPage) Implements IRoot.PageClosed
        Public Event PageVersionChanged(sender As Object, oPage As RptPage) Implements IRoot.PageVersionChanged
        Public Event ShapePropertyChanged(sender As Object, e As RptPropertyChangedArgs) Implements IRoot.ShapePropertyChanged
        Public Event TableColumnWidthChanged(sender As Object, ByVal e As FormControls.TblColumnWidthChangedArgs) Implements IRoot.TableColumnWidthChanged
        Public Event TableRowHeightChanged(sender As Object, ByVal e As FormControls.TblRowHeightChangedArgs) Implements IRoot.TableRowHeightChanged
        Public Event CreateUserShape(ByVal sender As Object, eCreateShape As RptCreateShapeArgs) Implements IRoot.CreateUserShape
        Public Event ShapeListClear(sender As Object, oParentContainer As RptContainerBase) Implements IRoot.ShapeListClear
        Public Event PagePaperChanged(ByVal sender As Object, oPage As RptPage) Implements IRoot.PagePaperChanged
        Public Event DoubleClickShape(ByVal sender As Object, ByVal oShape As RptShapeBase) Implements IRoot.DoubleClickShape
        Public Event ClickShape(ByVal sender As Object, ByVal oShape As RptShapeBase) Implements IRoot.ClickShape
        Public Event MouseClickChartBarItem(ByVal sender As Object, ByVal eItem As RptBarChartItem) Implements IRoot.MouseClickChartBarItem
        Public Sub OnMouseClickChartBarItem(ByVal sender As Object, ByVal eItem As RptBarChartItem) Implements IRoot.OnMouseClickChartBarItem
            RaiseEvent MouseClickChartBarItem(sender, eItem)
        End Sub
        Public Sub OnShapeResize(ByVal e As RptShapeSizeArgs) Implements IRoot.OnShapeResize
            RaiseEvent ShapeResize(Me, e)
        End Sub
        Public Sub OnShapeResizeEnd(ByVal e As RptShapeSizeArgs) Implements IRoot.OnShapeResizeEnd
            RaiseEvent ShapeResizeEnd(Me, e)
        End Sub
        Public Sub OnShapeResizing(ByVal e As RptShapeSizeArgs) Implements IRoot.OnShapeResizing
            RaiseEvent ShapeResizing(Me, e)
        End Sub
        Public Sub OnShapeLocationChanged(ByVal e As RptShapeLocationArgs) Implements IRoot.OnShapeLocationChanged
            RaiseEvent ShapeLocationChanged(Me, e)
        End Sub
        Public Sub OnShapeLocationChangedEnd(ByVal e As RptShapeLocationArgs) Implements IRoot.OnShapeLocationChangedEnd
            RaiseEvent ShapeLocationChangedEnd(Me, e)
        End Sub
        Public Sub OnShapeLocationChanging(ByVal e As RptShapeLocationArgs) Implements IRoot.OnShapeLocationChanging
            RaiseEvent ShapeLocationChanging(Me, e)
        End Sub
        Public Sub OnShapeDockChanged(ByVal e As RptShapeDockArgs) Implements IRoot.OnShapeDockChanged
            RaiseEvent ShapeDockChanged(Me, e)
        End Sub
        Public Sub OnShapeAdded(oShape As RptShapeBase) Implements IRoot.OnShapeAdded
            RaiseEvent ShapeAdded(Me, oShape)
        End Sub
        Public Sub OnShapeRemoved(oShape As RptShapeBase) Implements IRoot.OnShapeRemoved
            RaiseEvent ShapeRemoved(Me, oShape)
        End Sub
        Public Sub OnShapeStateChanged(ByVal e As RptShapeStateArgs) Implements IRoot.OnShapeStateChanged
            RaiseEvent ShapeStateChanged(Me, e)
        End Sub
        Public Sub OnShapeNameTextChanged(ByVal e As RptShapeNameTextArgs) Implements IRoot.OnShapeNameTextChanged
            RaiseEvent ShapeNameTextChanged(Me, e)
        End Sub
        Public Sub OnShapeSelected(oShape As RptShapeBase) Implements IRoot.OnShapeSelected
            RaiseEvent ShapeSelected(Me, oShape)
        End Sub
        Public Sub OnBeforeShapeSelected(ByVal e As RptBeforeShapeSelectedArgs) Implements IRoot.OnBeforeShapeSelected
            RaiseEvent BeforeShapeSelected(Me, e)
        End Sub
        Public Sub OnShapeStyleChanged(ByVal e As RptStyleChangedArgs) Implements IRoot.OnShapeStyleChanged
            RaiseEvent ShapeStyleChanged(Me, e)
        End Sub
        Public Sub OnShapePackageChanged(ByVal e As RptPackageChangedArgs) Implements IRoot.OnShapePackageChanged
            RaiseEvent ShapePackageChanged(Me, e)
        End Sub
        Public Sub OnActionAdded(sender As Object) Implements IRoot.OnActionAdded
            RaiseEvent ActionAdded(sender)
        End Sub
        Public Sub OnActionListClear(sender As Object) Implements IRoot.OnActionListClear
            RaiseEvent ActionListClear(sender)
        End Sub
        Public Sub OnPageLoaded(oPage As RptPage) Implements IRoot.OnPageLoaded
            RaiseEvent PageLoaded(Me, oPage)
        End Sub
        Public Sub OnPageSaved(oPage As RptPage) Implements IRoot.OnPageSaved
            RaiseEvent PageSaved(Me, oPage)
        End Sub
        Public Sub OnShapeListClear(ByVal oParentContainer As RptContainerBase) Implements IRoot.OnShapeListClear
            RaiseEvent ShapeListClear(Me, oParentContainer)
        End Sub
        Public Sub OnPageChanged(oPage As RptPage) Implements IRoot.OnPageChanged
            RaiseEvent PageChanged(Me, oPage)
        End Sub
        Public Sub OnPageClosed(oPage As RptPage) Implements IRoot.OnPageClosed
            RaiseEvent PageClosed(Me, oPage)
        End Sub
        Public Sub OnTableColumnWidthChanged(ByVal e As FormControls.TblColumnWidthChangedArgs) Implements IRoot.OnTableColumnWidthChanged
            RaiseEvent TableColumnWidthChanged(Me, e)
        End Sub
        Public Sub OnTableRowHeightChanged(ByVal e As FormControls.TblRowHeightChangedArgs) Implements IRoot.OnTableRowHeightChanged
            RaiseEvent TableRowHeightChanged(Me, e)
        End Sub
        Public Sub OnShapePropertyChanged(ByVal e As RptPropertyChangedArgs) Implements IRoot.OnShapePropertyChanged
            RaiseEvent ShapePropertyChanged(Me, e)
        End Sub
        Public Sub OnDoubleClickShape(ByVal oShape As RptShapeBase) Implements IRoot.OnDoubleClickShape
            RaiseEvent DoubleClickShape(Me, oShape)
        End Sub
        Public Sub OnClickShape(ByVal oShape As RptShapeBase) Implements IRoot.OnClickShape
            RaiseEvent ClickShape(Me, oShape)
        End Sub
        Public Sub OnCreateUserShape(ByVal eCreateShape As RptCreateShapeArgs) Implements IRoot.OnCreateUserShape
            RaiseEvent CreateUserShape(Me, eCreateShape)
        End Sub
#End Region
    End Class
End Namespace
