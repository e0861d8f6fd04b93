' Declares the contract for the object that hosts pages and shapes. It raises shape, page, table
' and chart events; converts client coordinates to screen coordinates; handles update batching,
' cursors, zoom and the active page; and exposes shared services such as the GDI manager, menu
' manager, shape creator, editors, file operations and file monitor. Most events have an On method
' of the same name that takes the event arguments without the sender. Because RaiseEvent works
' only inside the declaring class, these methods give code that holds only an IRoot a way to
' request the event. The On methods for ActionAdded, ActionListClear and MouseClickChartBarItem
' also take a sender.
Imports System.Windows.Forms
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.dorteVel.Shapes
Imports lbDrawEngine.dorteVel.Shapes.Editors
Imports lbDrawEngine.dorteVel.Shapes.ReportMenus
Imports lbDrawEngine.dorteVel.Shapes.FormControls
Imports priraRex.lbnFiles

Namespace lbDrawEngine
    Namespace dorteVel
        Namespace Shapes

            Public Interface IRoot
                Function ParentCtl() As NetPageCtl
                Event ShapeResize(ByVal sender As Object, e As RptShapeSizeArgs)
                Event ShapeResizeEnd(ByVal sender As Object, e As RptShapeSizeArgs)
                Event ShapeResizing(ByVal sender As Object, e As RptShapeSizeArgs)
                Event ShapeLocationChanged(ByVal sender As Object, e As RptShapeLocationArgs)
                Event ShapeLocationChangedEnd(ByVal sender As Object, ByVal e As RptShapeLocationArgs)
                Event ShapeLocationChanging(ByVal sender As Object, ByVal e As RptShapeLocationArgs)
                Event ShapeDockChanged(ByVal sender As Object, ByVal e As RptShapeDockArgs)
                Event ShapeAdded(ByVal sender As Object, oShape As RptShapeBase)
                Event ShapeRemoved(ByVal sender As Object, oShape As RptShapeBase)
                Event ShapeStateChanged(ByVal sender As Object, ByVal e As RptShapeStateArgs)
                Event ShapeNameTextChanged(ByVal sender As Object, ByVal e As RptShapeNameTextArgs)
                Event ShapeSelected(ByVal sender As Object, oShape As RptShapeBase)

                Event BeforeShapeSelected(ByVal sender As Object, e As RptBeforeShapeSelectedArgs)
                Event ShapeStyleChanged(ByVal sender As Object, ByVal e As RptStyleChangedArgs)
                Event ShapePackageChanged(ByVal sender As Object, ByVal e As RptPackageChangedArgs)

                Event ActionAdded(sender As Object)
                Event ActionListClear(sender As Object)

                Event PageChanged(ByVal sender As Object, oPage As RptPage)
                Event PageLoaded(ByVal sender As Object, oPage As RptPage)
                Event PageSaved(ByVal sender As Object, oPage As RptPage)
                Event PageClosed(ByVal sender As Object, oPage As RptPage)
                ''' <summary>
                ''' PageVersionChanged, like PagePaperChanged, has no On method in this interface,
                ''' so only the implementing class can raise it.
                ''' </summary>
                Event PageVersionChanged(sender As Object, oPage As RptPage)
                Event ShapePropertyChanged(sender As Object, e As RptPropertyChangedArgs)
                Event TableColumnWidthChanged(sender As Object, ByVal e As FormControls.TblColumnWidthChangedArgs)
                Event TableRowHeightChanged(sender As Object, ByVal e As FormControls.TblRowHeightChangedArgs)
                Event CreateUserShape(ByVal sender As Object, eCreateShape As RptCreateShapeArgs)
                Event ShapeListClear(sender As Object, oParentContainer As RptContainerBase)

                Event PagePaperChanged(ByVal sender As Object, oPage As RptPage)
                Event DoubleClickShape(ByVal sender As Object, ByVal oShape As RptShapeBase)
                Event ClickShape(ByVal sender As Object, ByVal oShape As RptShapeBase)
                Event MouseClickChartBarItem(ByVal sender As Object, ByVal eItem As RptBarChartItem)
                ''' <summary>
                ''' Unlike most On methods here, this one takes the sender as well as the clicked
                ''' bar item.
                ''' </summary>
                Sub OnMouseClickChartBarItem(ByVal sender As Object, ByVal eItem As RptBarChartItem)

                Sub OnShapeResize(ByVal e As RptShapeSizeArgs)
                Sub OnShapeResizeEnd(ByVal e As RptShapeSizeArgs)
                Sub OnShapeResizing(ByVal e As RptShapeSizeArgs)
                Sub OnShapeLocationChanged(ByVal e As RptShapeLocationArgs)
                Sub OnShapeLocationChangedEnd(ByVal e As RptShapeLocationArgs)
                Sub OnShapeLocationChanging(ByVal e As RptShapeLocationArgs)
                Sub OnShapeDockChanged(ByVal e As RptShapeDockArgs)
                Sub OnShapeAdded(oShape As RptShapeBase)
                Sub OnShapeRemoved(oShape As RptShapeBase)
                Sub OnShapeStateChanged(ByVal e As RptShapeStateArgs)
                Sub OnShapeNameTextChanged(ByVal e As RptShapeNameTextArgs)
                Sub OnShapeSelected(oShape As RptShapeBase)
                Sub OnBeforeShapeSelected(ByVal e As RptBeforeShapeSelectedArgs)
                Sub OnShapeStyleChanged(ByVal e As RptStyleChangedArgs)
                Sub OnShapePackageChanged(ByVal e As RptPackageChangedArgs)
                Sub OnActionAdded(sender As Object)
                Sub OnActionListClear(sender As Object)
                Sub OnPageLoaded(oPage As RptPage)
                Sub OnPageSaved(oPage As RptPage)
                Sub OnShapeListClear(ByVal oParentContainer As RptContainerBase)
                Sub OnPageChanged(oPage As RptPage)
                Sub OnPageClosed(oPage As RptPage)

                Sub OnTableColumnWidthChanged(ByVal e As FormControls.TblColumnWidthChangedArgs)
                Sub OnTableRowHeightChanged(ByVal e As FormControls.TblRowHeightChangedArgs)
                Sub OnShapePropertyChanged(ByVal e As RptPropertyChangedArgs)
                Sub OnDoubleClickShape(ByVal oShape As RptShapeBase)
                Sub OnClickShape(ByVal oShape As RptShapeBase)

                Sub AddLog(ByVal sLogMsg As String)
                Sub OnCreateUserShape(ByVal eCreateShape As RptCreateShapeArgs)
                Sub RefreshMe()
                Function GdiManager() As GdiManager

                Function SelectedMarkBackColor() As Color
                Function MouseHitTestBackColor() As Color
                Function SelectedMarkForeColor() As Color

                ReadOnly Property Style() As elriRel.Style
                Property Language() As Enums.NetRptLanguage
                ReadOnly Property MenuManager() As MenuManager
                ReadOnly Property ShapeCreator() As RptShapeCreator
                ''' <summary>
                ''' Zoom is a Single, matching INetPages.Zoom.
                ''' </summary>
                Property Zoom() As Single

                Function GetDefaultPaper() As lbcDocumentPaper

                Function HasPage() As Boolean

                Property Changed() As Boolean

                ''' <summary>
                ''' Only the client-to-screen direction is declared here; ICoordConvert declares
                ''' both directions.
                ''' </summary>
                Function RectToScreen(ByVal clientRC As Rectangle) As Rectangle
                Function PointToScreen(ByVal clientPt As Point) As Point

                ''' <summary>
                ''' clientPts is passed ByRef, so an implementation may replace the caller's array
                ''' reference as well as change its points.
                ''' </summary>
                Sub PointsToScreen(ByRef clientPts() As Point)

                ''' <summary>
                ''' The target is a plain Byte. NetRptDrawingTarget is also Byte-based (TScreen 0,
                ''' TImage 1, TPrinter 2), so its values convert to this parameter without loss.
                ''' </summary>
                Function GetClipRect(ByVal nDrawingTarget As Byte) As Rectangle
                ''' <summary>
                ''' EndUpdate takes an optional bForceRefresh that defaults to False, and IsUpdating
                ''' here returns Boolean, whereas IUpdating.IsUpdating returns Object.
                ''' </summary>
                Sub BeginUpdate()
                Sub EndUpdate(Optional ByVal bForceRefresh As Boolean = False)
                Function IsUpdating() As Boolean

                Sub RestoreCursor()
                Sub UpdateCursor(ByVal oNewCursor As Cursor)

                ''' <summary>
                ''' nPageType is optional and defaults to 0. The package ID and open flag required
                ''' by INetPages.CreatePage do not appear here.
                ''' </summary>
                Function CreatePage(Optional ByVal nPageType As Byte = 0) As RptPage
                ReadOnly Property ActivePage As RptPage

                Sub AttachPage(ByVal oPage As RptPage)
                ''' <summary>
                ''' Reads a page from a subfile of the root file, named by sPageSubfileName. Here
                ''' bOpenThisPage is required, unlike the optional flag on
                ''' INetPages.GetPageFromRootFile.
                ''' </summary>
                Function ReadFromSubfile(ByVal oRootFile As FRootFile, ByVal sPageSubfileName As String, ByVal bOpenThisPage As Boolean) As RptPage
                ''' <summary>
                ''' Takes a single RptPage, whereas INetPages.ExportToPdf chooses its pages through
                ''' a NetRptPrintOption.
                ''' </summary>
                Sub ExportToPdf(ByVal sPdfFile As String, ByVal oPage As RptPage, Optional ByVal bOpenThisFile As Boolean = False)

                Sub CreatePageToolButtons(ByVal oToolStrip As ToolStrip)

                Function GetOpenFile() As String

                ReadOnly Property EditingControl() As TextBoxEditor
                ReadOnly Property EditorManager() As EditorManager

                ReadOnly Property FileOP() As RptFileOP

                Function GetTempPath() As String

                ReadOnly Property FileMonitor() As CFileMonitor

                Property AppPath() As String

                ''' <summary>
                ''' Returns a WinForms ContextMenuStrip. The companion OnClickContextMenuItem takes
                ''' a sender and a MenuArgs.
                ''' </summary>
                Function F_CreateContextMenuStrip() As System.Windows.Forms.ContextMenuStrip
                Sub OnClickContextMenuItem(ByVal sender As Object, e As MenuArgs)
                Sub FitToScreen()
                Sub FitToScreenWidth()
                Sub FitToScreenHeight()
                Sub DisplayVBCodeHelperForm(ByVal oShape As RptShapeBase)
                ''' <summary>
                ''' ReadOnly is bracketed as a keyword. INetPages declares a Boolean property with
                ''' the same name.
                ''' </summary>
                Property [ReadOnly] As Boolean
                Property NotFireBoundsChange As Boolean
                ReadOnly Property TempWR As RptTempWR
            End Interface

        End Namespace
    End Namespace
End Namespace
