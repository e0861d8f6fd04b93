' Lays out child shapes in a grid of rows and columns. Each cell holds one contained shape, which
' is snapped into that cell's bounds. Root-wide add, remove, move, resize and dock events are
' filtered to shapes whose parent is this panel. The cell under a shape's location is then bound
' to the shape and refitted according to the shape's dock mode. Column-width, row-height,
' panel-size and context-menu changes refit every occupied cell. Painting draws the grid lines,
' and Read mirrors the order in which Write saves indents, rows, columns and cells.
Imports System.Drawing.Drawing2D
Imports System.IO
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.DrawObjects
Imports lbDrawEngine.Enums
Imports lbDrawEngine.Core
Imports lbDrawEngine.dorteVel.Shapes.ReportMenus
Imports System.ComponentModel

Namespace lbDrawEngine.dorteVel.Shapes.FormControls
    Public Class RptTabelCellBase

    End Class

    ''' <summary>
    ''' Grid container. Row and column removals reach the cell collection through the WithEvents
    ''' handlers at the end of the class, so the cell grid stays the same shape as the rows and
    ''' columns.
    ''' </summary>
    Public Class RptTblLayoutPanel
        Inherits RptContainer

        Public Const C_MarginSep As Byte = 1

        ''' <summary>
        ''' Declared WithEvents so that m_Rows_RemoveRow and m_Columns_RemoveColumn receive the
        ''' removal events.
        ''' </summary>
        Private WithEvents m_Rows As TblLayoutPaneRows
        Private WithEvents m_Columns As TblLayoutPaneColumns
        Private m_Cells As TblLayoutPanelCells
        ''' <summary>
        ''' Inset in pixels between a row's edges and the shape it holds, applied at top and bottom:
        ''' a 20-pixel row with indent 1 leaves 18 pixels of height.
        ''' </summary>
        Protected m_RowIndent As Byte
        ''' <summary>
        ''' Inset in pixels between a column's edges and its shape, applied at left and right, as
        ''' RowIndent is for rows.
        ''' </summary>
        Protected m_ColumnIndent As Byte

        Public Overrides Function GetIconKey() As String
            Return "TblLayoutPanel"
        End Function
        ''' <summary>
        ''' InitForNew runs first and sets the default name, so the sName assignment afterwards is
        ''' the one that sticks.
        ''' </summary>
        Public Sub New(ByVal oParentContainer As RptContainerBase, ByVal bAllocID As Boolean, ByVal sName As String)
            MyBase.New(oParentContainer, bAllocID)
            m_RowIndent = 1
            m_ColumnIndent = 1
            InitForNew()
            Root.BeginUpdate()
            Name = sName
            Root.EndUpdate(False)
        End Sub

        ''' <summary>
        ''' Root-only overload; the shape keeps the default name set by InitForNew.
        ''' </summary>
        Public Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
            MyBase.New(oRoot, bAllocID)
            m_RowIndent = 1
            m_ColumnIndent = 1
            InitForNew()
        End Sub
        ''' <summary>
        ''' Changing the indent does not refit shapes already placed; the new value takes effect the
        ''' next time AdjustCellContainedShape runs.
        ''' </summary>
        Public Property RowIndent() As Byte
            Get
                Return m_RowIndent
            End Get
            Set(ByVal value As Byte)
                m_RowIndent = value
            End Set
        End Property
        Public Property ColumnIndent() As Byte
            Get
                Return m_ColumnIndent
            End Get
            Set(ByVal value As Byte)
                m_ColumnIndent = value
            End Set
        End Property
        ''' <summary>
        ''' Gives all four borders the dashed light-gray hairline of the left border. Builds the
        ''' row, column and cell collections inside one root update. Subscribes to root events last.
        ''' </summary>
        Private Sub InitForNew()
            Root.BeginUpdate()
            ' Only LeftBorder is read again later: OnPaintBackgroud draws every grid line with it.
            Style.LeftBorder.SetValues(Color.LightGray, Border.LineStyle.Dash, Border.LineWeight.Hairline)
            Style.TopBorder.CopyFrom(Style.LeftBorder)
            Style.RightBorder.CopyFrom(Style.LeftBorder)
            Style.BottomBorder.CopyFrom(Style.LeftBorder)

            m_Rows = New TblLayoutPaneRows(Me, 4)
            m_Columns = New TblLayoutPaneColumns(Me, 3)
            m_Cells = New TblLayoutPanelCells(Me)
            Name = "TableLayoutPanel"
            Root.EndUpdate(False)

            ' These are root-wide events, so every panel hears about every shape; each handler
            ' checks ParentContainer Is Me and skips connectors before acting.
            AddHandler m_Root.ShapeAdded, AddressOf OnShapeAdded
            AddHandler m_Root.ShapeRemoved, AddressOf OnShapeRemoved
            AddHandler m_Root.ShapeLocationChangedEnd, AddressOf OnShapeLocationChangedEnd
            AddHandler m_Root.ShapeResizeEnd, AddressOf OnShapeResizeEnd
            AddHandler m_Root.ShapeResizing, AddressOf OnShapeResizing
            AddHandler m_Root.ShapeDockChanged, AddressOf OnShapeDockChanged
        End Sub
        ''' <summary>
        ''' Only refits when the shape is already bound to the cell under its location; a dock
        ''' change never rebinds a shape to a different cell.
        ''' </summary>
        Private Sub OnShapeDockChanged(ByVal sender As Object, ByVal e As RptShapeDockArgs)
            Dim oShape As RptShapeBase = e.Shape
            If (oShape.ParentContainer Is Me) AndAlso Not oShape.IsConnector Then
                Dim tLoc As Point = oShape.Location
                Dim oCell As TblLayoutPanelCell = GetCellByPosition(tLoc)
                If oCell.IsValid Then
                    If oCell.ContainedShape Is oShape Then
                        AdjustCellContainedShape(oCell, oShape, True)
                    End If
                End If
            End If
        End Sub
        ''' <summary>
        ''' A shape dropped on another cell is first released from whatever cell held it, then bound
        ''' to the new cell and snapped. A drop where no valid cell lies leaves any existing binding
        ''' unchanged.
        ''' </summary>
        Private Sub OnShapeLocationChangedEnd(ByVal sender As Object, ByVal e As RptShapeLocationArgs)
            Dim oShape As RptShapeBase = e.Shape
            If (oShape.ParentContainer Is Me) AndAlso Not oShape.IsConnector Then
                Dim tLoc As Point = oShape.Location
                Dim oCell As TblLayoutPanelCell = GetCellByPosition(tLoc)
                If oCell.IsValid Then
                    If Not (oCell.ContainedShape Is oShape) Then
                        Cells.ReleaseContainedShape(oShape)
                        oCell.ContainedShape = oShape
                    End If
                    AdjustCellContainedShape(oCell, oShape, True)
                End If
            End If
        End Sub
        ''' <summary>
        ''' Same binding and snapping as a finished move for a child shape. When the panel itself
        ''' finishes resizing, every occupied cell is refitted instead.
        ''' </summary>
        Private Sub OnShapeResizeEnd(ByVal sender As Object, ByVal e As RptShapeSizeArgs)
            Dim oShape As RptShapeBase = e.Shape
            If (oShape.ParentContainer Is Me) AndAlso Not oShape.IsConnector Then
                Dim tLoc As Point = oShape.Location
                Dim oCell As TblLayoutPanelCell = GetCellByPosition(tLoc)
                If oCell.IsValid Then
                    If Not (oCell.ContainedShape Is oShape) Then
                        Cells.ReleaseContainedShape(oShape)
                        oCell.ContainedShape = oShape
                    End If
                    AdjustCellContainedShape(oCell, oShape, True)
                End If
            ElseIf oShape Is Me Then
                AdjustAllCellContainedShapes(True)
            End If
        End Sub
        ''' <summary>
        ''' Refits all contained shapes continuously while the panel itself is being resized, not
        ''' only at the end.
        ''' </summary>
        Private Sub OnShapeResizing(ByVal sender As Object, ByVal e As RptShapeSizeArgs)
            Dim oShape As RptShapeBase = e.Shape
            If oShape Is Me Then
                AdjustAllCellContainedShapes(True)
            End If
        End Sub
        ''' <summary>
        ''' Binds a newly added child to the cell under its location without snapping it. Snapping
        ''' happens on the next move, resize, dock change or grid change.
        ''' </summary>
        Private Sub OnShapeAdded(ByVal sender As Object, ByVal oShape As RptShapeBase)
            If (oShape.ParentContainer Is Me) AndAlso Not oShape.IsConnector Then
                Dim tLoc As Point = oShape.Location
                Dim oCell As TblLayoutPanelCell = GetCellByPosition(tLoc)
                If oCell.IsValid Then
                    oCell.ContainedShape = oShape
                End If
            End If
        End Sub
        ''' <summary>
        ''' Looks up the cell by the shape's current location and clears that cell's contained
        ''' shape.
        ''' </summary>
        Private Sub OnShapeRemoved(ByVal sender As Object, ByVal oShape As RptShapeBase)
            If (oShape.ParentContainer Is Me) AndAlso Not oShape.IsConnector Then
                Dim tLoc As Point = oShape.Location
                Dim oCell As TblLayoutPanelCell = GetCellByPosition(tLoc)
                If oCell.IsValid Then
                    oCell.ContainedShape = Nothing
                End If
            End If
        End Sub
        ''' <summary>
        ''' Refits every occupied cell to the new column widths before forwarding the event to the
        ''' root.
        ''' </summary>
        Friend Sub OnTableColumnWidthChanged(ByVal e As TblColumnWidthChangedArgs)
            AdjustAllCellContainedShapes(True)
            Root.OnTableColumnWidthChanged(e)
        End Sub
        ''' <summary>
        ''' Refits every occupied cell to the new row heights before forwarding the event to the
        ''' root.
        ''' </summary>
        Friend Sub OnTableRowHeightChanged(ByVal e As TblRowHeightChangedArgs)
            AdjustAllCellContainedShapes(True)
            Root.OnTableRowHeightChanged(e)
        End Sub

        ''' <summary>
        ''' Overload that fits the shape the cell already holds.
        ''' </summary>
        Friend Sub AdjustCellContainedShape(ByVal oCell As TblLayoutPanelCell, ByVal bCallBeginUpdate As Boolean)
            AdjustCellContainedShape(oCell, oCell.ContainedShape, bCallBeginUpdate)
        End Sub

        ''' <summary>
        ''' Worked example: cell origin (100, 40), column width 80, row height 30, both indents 1,
        ''' giving origin (101, 41), width 78, height 28, and width 77 if it is the last column.
        ''' FillAll sets the full 77 by 28. FillRight places X at 101 + 77 - shape width so the
        ''' right edges line up. DownCenter places Y at 41 + 28 - shape height so the bottoms line
        ''' up. Any other dock only shrinks a shape that is too large.
        ''' </summary>
        Friend Sub AdjustCellContainedShape( _
                ByVal oCell As TblLayoutPanelCell, _
                ByVal oShape As RptShapeBase, _
                ByVal bCallBeginUpdate As Boolean _
                )
            ' An invalid cell or a null shape is a no-op, and connectors are never moved or sized.
            If oCell.IsValid AndAlso (Not oShape Is Nothing) Then
                If oShape.IsConnector Then Return
                ' Callers already inside an update batch, such as AdjustAllCellContainedShapes,
                ' pass False to avoid nesting a root update for each cell.
                If bCallBeginUpdate Then
                    Root.BeginUpdate()
                End If
                Dim tClientPT As Point
                Dim nWidth As Int32
                Dim nHeight As Int32
                tClientPT = GetCellClientLocation(oCell)
                tClientPT.Offset(m_ColumnIndent, m_RowIndent)
                nWidth = m_Columns.GetColumnWidth(oCell.ColumnIndex) - m_ColumnIndent * 2
                nHeight = m_Rows.GetRowHeight(oCell.RowIndex) - m_RowIndent * 2
                ' The last column gives up one extra pixel of width.
                If oCell.ColumnIndex = m_Columns.UBound Then
                    nWidth -= 1
                End If
                Select Case oShape.Dock
                    Case NetRptDock.DownCenter
                        tClientPT.Y = tClientPT.Y + nHeight - oShape.Height
                        oShape.Location = tClientPT
                        oShape.Width = nWidth
                    Case NetRptDock.FillAll
                        oShape.Location = tClientPT
                        oShape.Size = New Size(nWidth, nHeight)
                    ' FillLeft keeps the shape's own width and stretches only its height.
                    Case NetRptDock.FillLeft
                        oShape.Location = tClientPT
                        oShape.Height = nHeight
                    Case NetRptDock.FillRight
                        tClientPT.X = tClientPT.X + nWidth - oShape.Width
                        oShape.Location = tClientPT
                        oShape.Height = nHeight
                    ' FillTop keeps the shape's own height and stretches only its width.
                    Case NetRptDock.FillTop
                        oShape.Location = tClientPT
                        oShape.Width = nWidth
                    Case Else
                        oShape.Location = tClientPT
                        If oShape.Width > nWidth Then
                            oShape.Width = nWidth
                        End If
                        If oShape.Height > nHeight Then
                            oShape.Height = nHeight
                        End If
                End Select
                If bCallBeginUpdate Then
                    Root.EndUpdate(True)
                End If
            End If
        End Sub
        ''' <summary>
        ''' Refits every occupied cell inside a single update on this shape, passing False so each
        ''' cell does not open its own root update. bForceRefresh is handed to EndUpdate.
        ''' </summary>
        Friend Sub AdjustAllCellContainedShapes(ByVal bForceRefresh As Boolean)
            Dim i As Int32
            BeginUpdate()
            Dim oCell As TblLayoutPanelCell
            For i = 0 To Cells.UBound
                oCell = Cells.Values(i)
                If Not oCell.ContainedShape Is Nothing Then
                    AdjustCellContainedShape(oCell, False)
                End If
            Next
            EndUpdate(bForceRefresh)
        End Sub

        ''' <summary>
        ''' Converts a client point to a cell through the column X lookup and the row Y lookup;
        ''' every caller checks IsValid before using the result.
        ''' </summary>
        Private Function GetCellByPosition(ByVal tClientPt As Point) As TblLayoutPanelCell
            Dim nRow, nCol As Int32
            nCol = Columns.XToColumnIndex(tClientPt.X)
            nRow = Rows.YToRowIndex(tClientPt.Y)
            Return Cells(nRow, nCol)
        End Function

        Public ReadOnly Property Rows() As TblLayoutPaneRows
            Get
                Return m_Rows
            End Get
        End Property
        Public ReadOnly Property Columns() As TblLayoutPaneColumns
            Get
                Return m_Columns
            End Get
        End Property
        Public ReadOnly Property Cells() As TblLayoutPanelCells
            Get
                Return m_Cells
            End Get
        End Property
        ''' <summary>
        ''' A cell's top-left in panel client coordinates is the X where its column starts and the Y
        ''' where its row starts.
        ''' </summary>
        Friend Function GetCellClientLocation(ByVal nRowIndex As Int32, ByVal nColumnIndex As Int32) As Point
            Return New Point(Columns.ColumnIndexToX(nColumnIndex), Rows.RowIndexToY(nRowIndex))
        End Function
        Friend Function GetCellClientLocation(ByVal oCell As TblLayoutPanelCell) As Point
            Return GetCellClientLocation(oCell.RowIndex, oCell.ColumnIndex)
        End Function

        Public Overrides Sub OnMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            MyBase.OnMouseDown(sender, e)
        End Sub
        ''' <summary>
        ''' Reports True only for a selected panel whose pointer is over a column or row resize
        ''' sign; columns are checked before rows.
        ''' </summary>
        Friend Overrides Function InnerDoWithMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean
            If Selected Then
                Dim tPt As Point = PointToClient(e.Location)
                Dim nCol As Integer = Columns.FindResizeSignColumn(tPt.X)
                If nCol > -1 Then
                    Return True
                End If
                Dim nRow As Integer = Rows.FindResizeSignRow(tPt.Y)
                If nRow > -1 Then
                    Return True
                End If
            End If
            Return False
        End Function
        ''' <summary>
        ''' While selected and no drag is under way, hovering over a column boundary installs a
        ''' column resize sign, passing False and the column index. Otherwise, a row boundary
        ''' installs a row sign, passing True and the row index. Any active sign then takes the
        ''' mouse move instead of the base class.
        ''' </summary>
        Public Overrides Sub OnMouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            If Selected Then
                Dim oPage As RptPage = Root.ActivePage
                Dim oMng As RptMouseOPManager = oPage.MouseOPManager
                ' A left-button drag with an active sign and target counts as an operation in
                ' progress, so the sign is not replaced mid-drag.
                Dim bHasMouseOpertion As Boolean = e.Button = Windows.Forms.MouseButtons.Left AndAlso oMng.HasMouseSign AndAlso oMng.MouseOPObject IsNot Nothing
                If Not bHasMouseOpertion Then
                    Dim tPt As Point = PointToClient(e.Location)
                    Dim nCol As Integer = Columns.FindResizeSignColumn(tPt.X)
                    If nCol > -1 Then
                        oMng.DefaultMouseResizeRowCol.UpdateData(Me, False, nCol)
                        oMng.CreateMouseResizeRowColSign(oMng.DefaultMouseResizeRowCol)
                    Else
                        Dim nRow As Integer = Rows.FindResizeSignRow(tPt.Y)
                        If nRow > -1 Then
                            oMng.DefaultMouseResizeRowCol.UpdateData(Me, True, nRow)
                            oMng.CreateMouseResizeRowColSign(oMng.DefaultMouseResizeRowCol)
                        End If
                    End If
                End If
                If Not oMng.HasMouseSign Then
                    MyBase.OnMouseMove(sender, e)
                Else
                    oMng.MouseMove(sender, e)
                End If
            Else
                MyBase.OnMouseMove(sender, e)
            End If
        End Sub
        Public Overrides Sub OnMouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            MyBase.OnMouseUp(sender, e)
        End Sub

        Public Overrides Sub OnPaintBackgroud(ByVal sender As System.Object, ByVal e As lbDrawEngine.elriRel.ReportDrawArgs)
            MyBase.OnPaintBackgroud(sender, e)
            Columns.Reset()
            Rows.Reset()
            Dim oExtDrawing As IExtendedDrawing = e.ExtendedDrawing

            Dim tLB As Point
            Dim tRT As Point
            Dim tRect As Rectangle = GetScreenRect(e)
            tLB = New Point(tRect.X, tRect.Y)
            tRT = New Point(tRect.Right, tRect.Y)
            Dim nIndex As Int32
            Dim nHeight As Int32
            Dim nWidth As Int32
            Dim oRow As TblLayoutPanelRow
            Dim oColumn As TblLayoutPanelColumn
            Dim nZoom As Single = Root.Zoom
            Dim oStyle As Style = Style
            For nIndex = 0 To Rows.UBound
                oRow = Rows(nIndex)
                nHeight = Rows.GetRowHeight(nIndex)
                oExtDrawing.DrawLine(e, tLB, tRT, oStyle.LeftBorder)
                ' The zoomed step is stored back into an integer Point, so each step is rounded to
                ' whole pixels.
                tLB.Y = tLB.Y + nHeight * nZoom
                tRT.Y = tLB.Y
            Next
            tLB = New Point(tRect.X, tRect.Y)
            tRT = New Point(tRect.X, tRect.Bottom)
            For nIndex = 0 To Columns.UBound
                oColumn = Columns(nIndex)
                nWidth = Columns.GetColumnWidth(nIndex)
                oExtDrawing.DrawLine(e, tLB, tRT, oStyle.LeftBorder)
                tLB.X = tLB.X + nWidth * nZoom
                tRT.X = tLB.X
            Next
            oExtDrawing = Nothing
        End Sub

        ''' <summary>
        ''' Every handled item sets bCallerEndUpdate, which refits occupied cells, cancels the event
        ''' and forces a refresh in EndUpdate. An unhandled item name ends the update without a
        ''' forced refresh and leaves e.Cancel alone.
        ''' </summary>
        Public Overrides Sub OnClickContextMenuItem(ByVal sender As Object, ByVal e As dorteVel.Shapes.ReportMenus.MenuArgs)
            MyBase.OnClickContextMenuItem(sender, e)
            Dim bCallerEndUpdate As Boolean = False
            BeginUpdate()
            Select Case e.MenuItem.Name
                Case "lpAddColumn"
                    Dim oColumn As New TblLayoutPanelColumn(Me)
                    Columns.AddObject(oColumn, -1)
                    RefreshMe()
                    bCallerEndUpdate = True
                Case "lpAddRow"
                    Dim oRow As New TblLayoutPanelRow(Me)
                    Rows.AddObject(oRow, -1)
                    bCallerEndUpdate = True
                ' The remove items act only while more than one column or row exists, so the grid
                ' never drops below one column and one row.
                Case "lpRemoveLastColumn"
                    If Columns.Count > 1 Then
                        Columns.RemoveAt(Columns.UBound)
                        bCallerEndUpdate = True
                    End If
                Case "lpRemoveLastRow"
                    If Rows.Count > 1 Then
                        Rows.RemoveAt(Rows.UBound)
                        bCallerEndUpdate = True
                    End If
                ' bCallerEndUpdate is set whether the dialog returns OK or not.
                Case "lpEditRowsAndColumns"
                    Using ofrm As New frmColumnRowStyles(Me)
                        If ofrm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                            RefreshMe()
                        End If
                    End Using
                    bCallerEndUpdate = True
            End Select
            If bCallerEndUpdate Then
                Dim oCell As TblLayoutPanelCell
                Dim i As Int32
                For i = 0 To Cells.UBound
                    oCell = Cells.Values(i)
                    If Not oCell.ContainedShape Is Nothing Then
                        AdjustCellContainedShape(oCell, False)
                    End If
                Next
                e.Cancel = True
            End If
            EndUpdate(bCallerEndUpdate)
        End Sub
        ''' <summary>
        ''' Returns early when there is no root or when the menu already belongs to this panel, so
        ''' the variable group is rebuilt only when the panel becomes the menu's current shape.
        ''' </summary>
        Public Overrides Sub ManagePopupMenus(ByVal tMouseLocation As System.Drawing.Point)
            If Not HasRoot() Then Return
            If Root.MenuManager.CurrentShape Is Me Then Return
            MyBase.ManagePopupMenus(tMouseLocation)
            Dim oGr As MenuGroup = Root.MenuManager.VariableMenus
            oGr.Clear()
            Dim bIsChinese As Boolean
            bIsChinese = Root.Language = NetRptLanguage.China
            ' These item names must match the Select Case in OnClickContextMenuItem; the labels
            ' switch to Chinese text when Root.Language is China.
            oGr.Add("lpAddColumn", IIf(bIsChinese, "增加列", "Add Column"), "")

            oGr.Add("lpAddRow", IIf(bIsChinese, "增加行", "Add Row"), "")
            oGr.Add("lpRemoveLastColumn", IIf(bIsChinese, "移除最后列", "Remove Last Column"), "")
            oGr.Add("lpRemoveLastRow", IIf(bIsChinese, "移除最后行", "Remove Last Row"), "")
            oGr.Add("lpEditRowsAndColumns", IIf(bIsChinese, "编辑行各列", "Edit Rows and Columns"), "")
            oGr.Visible = True
            oGr = Nothing
        End Sub
        ''' <summary>
        ''' Must read in exactly the order Write saves: base data, row indent, column indent, rows,
        ''' columns, then cells.
        ''' </summary>
        Public Overrides Sub Read(ByVal rd As System.IO.BinaryReader)
            MyBase.Read(rd)
            m_RowIndent = rd.ReadByte
            m_ColumnIndent = rd.ReadByte
            Rows.Read(rd)
            Columns.Read(rd)
            Cells.Read(rd)
        End Sub
        Public Overrides Sub Write(ByVal wt As System.IO.BinaryWriter)
            MyBase.Write(wt)
            wt.Write(m_RowIndent)
            wt.Write(m_ColumnIndent)
            Rows.Write(wt)
            Columns.Write(wt)
            Cells.Write(wt)
        End Sub
        ''' <summary>
        ''' Raised by the column collection on removal, for example from lpRemoveLastColumn, so the
        ''' cells of that column are dropped too.
        ''' </summary>
        Private Sub m_Columns_RemoveColumn(ByVal nColumnIndex As Int32) Handles m_Columns.RemoveColumn
            Cells.RemoveColumnCells(nColumnIndex)
        End Sub

        Private Sub m_Rows_RemoveRow(ByVal nRowIndex As Int32) Handles m_Rows.RemoveRow
            Cells.RemoveRowCells(nRowIndex)
        End Sub
    End Class
End Namespace
