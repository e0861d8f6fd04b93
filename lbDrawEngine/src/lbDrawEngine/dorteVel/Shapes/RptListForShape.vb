' Shows a list of named items as one part of a parent container shape (a class shape with its
' variable and method lists, or a table shape with its rows) and lets the user select, add, rename
' and delete items in place. Rows are stacked down from the shape's Top, one row height each,
' starting at m_TopIndex and skipping hidden items. Painting, hit testing, editor placement and
' connector touch points all rely on that layout and on m_RowHeight, which each paint recomputes
' from the font. Keyboard and mouse handlers change the selected index, which hides any editor
' open on this list, and then place the editor again or open context menus. Those menus set access
' types on class items or key types on table fields. RptListItemBase is the stored item: three
' free type bytes, a visibility byte, a name and a note, written and read in a fixed order.
Imports System.IO
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.Drawing.Text
Imports lbDrawEngine.dorteVel.Shapes
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.dorteVel.Maths
Imports lbDrawEngine.dorteVel.Shapes.ReportMenus

Namespace lbDrawEngine.dorteVel.Shapes
''' <summary>
''' The selection is a plain index into ListItems and may point outside the list, so readers check
''' IndexIsValid before using SelectedItem.
''' </summary>
Public Class RptListForShape
    Inherits RptShapePart

    ''' <summary>
    ''' Icon side in unzoomed pixels; GetIconWH scales it by zoom and caps it at the row height.
    ''' </summary>
    Private Const C_IconWH As Integer = 16

    ''' <summary>
    ''' First item given a row; items before it take no space in hit testing, row positions or
    ''' painting.
    ''' </summary>
    Protected m_TopIndex As Integer
    ''' <summary>
    ''' OnPaint resets this to the last item index on every paint, and it is also saved and loaded
    ''' with the shape.
    ''' </summary>
    Protected m_BottomIndex As Integer
    Protected m_ListItems As RptListItems
    Protected m_SelectedIndex As Integer
    ''' <summary>
    ''' Unzoomed row height; until the first paint computes it from the font, hit testing and editor
    ''' placement use the constructor value.
    ''' </summary>
    Protected m_RowHeight As Integer
    ''' <summary>
    ''' Base name for items added with Enter; CreateNewItemAndEdit appends the current selected
    ''' index to it.
    ''' </summary>
    Public DefaultItemName As String

    Public Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
        MyBase.New(oRoot, bAllocID)

        m_TopIndex = 0
        m_BottomIndex = 0
        m_SelectedIndex = 0
        m_RowHeight = 5 '这是最小值，起过它的时候再自动调节
        DefaultItemName = "Default"

        ' Creating the item list and setting the editor flags are grouped in one
        ' BeginUpdate/EndUpdate(False) pair on the root.
        oRoot.BeginUpdate()
        m_ListItems = New RptListItems(oRoot)
        Me.ReadOnly = False
        Me.EditorMultiLine = False
        oRoot.EndUpdate(False)
    End Sub

    Public Property SelectedIndex() As Integer
        Get
            Return m_SelectedIndex
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the current value does nothing, so the editor is neither hidden nor the
            ' shape repainted.
            If Value <> m_SelectedIndex Then
                Dim eEdtMgr As Editors.EditorManager = Root.EditorManager
                ' If the in-place editor is open on this shape, it is hidden before the index
                ' moves so it is not left over the old row; callers that want editing to go on
                ' must place it again, as OnKeyDown does.
                If eEdtMgr.IsStartEditing Then
                    Dim oOldEditor As Editors.EditorManager.OldEditInfo = eEdtMgr.GetOldEditorInfo
                    If oOldEditor.OldShape Is Me Then eEdtMgr.HideEditor(False) '需要重新启动编辑器
                End If
                m_SelectedIndex = Value
                Me.RefreshMe()
            End If
        End Set
    End Property
    Public Property SelectedItem() As RptListItemBase
        Get
            If m_SelectedIndex >= 0 AndAlso m_SelectedIndex < ListItems.Count Then
                Return ListItems.Item(m_SelectedIndex)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal Value As RptListItemBase)
            ' Unlike SelectedIndex, this setter stores the index directly, without hiding the
            ' editor or repainting.
            m_SelectedIndex = ListItems.IndexOf(Value)
        End Set
    End Property
    Public Overrides Property Text() As String
        Get
            If IndexIsValid() Then
                Return SelectedItem.Name
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value As String)
            If IndexIsValid() Then
                ' After trimming, non-empty text renames the selected item, and empty text asks
                ' (Yes/No) whether to delete it.
                Value = Trim(Value)
                If Len(Value) > 0 Then
                    Dim sName As String = ""
                    Dim sText As String = ""
                    ' For example "Id:key" gives name "Id" and note "key"; "Id" or "Id:" gives an
                    ' empty note, and the Len check below then keeps the existing note.
                    ParseNameText(Value, ":", sName, sText)
                    SelectedItem.Name = sName
                    If Len(sText) > 0 Then
                        SelectedItem.Text = sText
                    End If
                Else
                    If MsgBox("要删除当前项吗?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                        Dim nIndex As Integer = SelectedIndex
                        If IndexIsValid(nIndex) Then
                            ListItems.RemoveAt(nIndex)
                            ' If the removed item was the last one, the selection moves to the new
                            ' last index; otherwise it stays on the same index, which now holds
                            ' the next item.
                            If nIndex > ListItems.UBound Then
                                SelectedIndex = ListItems.UBound
                            End If
                        End If
                    End If
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Splits at the first SepChar only, scanning with 1-based Mid: for "a:b:c" the match is at
    ''' position 2, so the name is the 1 leading character "a" and the text is the 3 trailing
    ''' characters "b:c". Without a separator the whole string becomes the name.
    ''' </summary>
    Private Sub ParseNameText(ByVal sNameAndText As String, ByVal SepChar As Char, ByRef rtName As String, ByRef rtText As String)
        Dim nLen As Integer = Len(sNameAndText)
        For ii As Integer = 1 To nLen
            If Mid(sNameAndText, ii, 1) = SepChar Then
                rtName = MyLeft(sNameAndText, ii - 1)
                rtText = MyRight(sNameAndText, Len(sNameAndText) - ii)
                Exit Sub
            End If
        Next
        rtName = sNameAndText
        rtText = ""
    End Sub

    ''' <summary>
    ''' Walks visible items from m_TopIndex, giving each the band [nTop, nTop + row height), and
    ''' returns the first index whose band holds clientY, or -1. Example: Top 100, row 20, item 1
    ''' hidden: y = 125 misses item 0 (100-119), skips item 1 and lands in item 2 (120-139). The
    ''' shape's Bottom is not checked.
    ''' </summary>
    Private Function YToItemIndex(ByVal clientY As Integer) As Integer
        Dim nTop As Integer = Me.Top
        Dim nBottom As Integer = Me.Bottom
        ' Raises the stored row height to the same minimum the constructor sets.
        If m_RowHeight < 5 Then m_RowHeight = 5 'set minimun value
        '起始比较y坐标
        Dim nRowHeight As Integer = m_RowHeight
        Dim nResult As Integer = -1
        Dim nMinIndex As Integer = 0 '列表头的索引值
        Dim nMaxIndex As Integer = ListItems.UBound '列表尾的索引值
        For ii As Integer = m_TopIndex To m_ListItems.UBound
            If m_ListItems(ii).Visible > 0 Then
                If clientY >= nTop AndAlso clientY < nTop + nRowHeight Then
                    '找到了
                    nResult = ii
                    Exit For
                Else
                    nTop += nRowHeight
                End If
            End If
        Next
        '返回值
        Return nResult
    End Function
    ''' <summary>
    ''' Only Y is used, and it must be in parent container client coordinates, as OnMouseDown
    ''' converts it.
    ''' </summary>
    Public Function PointToItemIndex(ByVal clintPt As Point) As Integer
        Return YToItemIndex(clintPt.Y)
    End Function
    ''' <summary>
    ''' Returns the top of an item's row: Top plus one row height for each visible item from
    ''' m_TopIndex up to it, e.g. Top 100, row 20, index 3 with all visible gives 160. It returns -1
    ''' if that top is at or past Bottom (160 with Bottom 150), or -2 if the index lies before
    ''' m_TopIndex. The item's own visibility is not checked.
    ''' </summary>
    Private Function IndexToClientY(ByVal nItemIndex As Integer) As Integer
        Dim nTop As Integer = Me.Top
        If nItemIndex >= m_TopIndex Then
            For ii As Integer = m_TopIndex To nItemIndex - 1
                If m_ListItems(ii).Visible > 0 Then
                    nTop += m_RowHeight
                End If
            Next
            If nTop >= Bottom Then nTop = -1
            Return nTop
        End If
        Return -2
    End Function
    ''' <summary>
    ''' Spans the whole list width; the -1 or -2 result of IndexToClientY is passed through as the
    ''' Y.
    ''' </summary>
    Private Function GetItemClientRect(ByVal nItemIndex As Integer) As Rectangle
        Dim ny As Integer = IndexToClientY(nItemIndex)
        Return New Rectangle(Left, ny, Width, m_RowHeight)
    End Function
    Public ReadOnly Property ListItems() As RptListItems
        Get
            Return m_ListItems
        End Get
    End Property

    Public Property TopIndex() As Integer
        Get
            Return m_TopIndex
        End Get
        Set(ByVal Value As Integer)
            ' Only stores the value; no repaint is triggered.
            If m_TopIndex <> Value Then
                m_TopIndex = Value
            End If
        End Set
    End Property

    Public ReadOnly Property BottomIndex() As Integer
        Get
            Return m_BottomIndex
        End Get
    End Property

    ''' <summary>
    ''' Must read in the same order Write writes: base data, top index, bottom index, then the
    ''' items.
    ''' </summary>
    Public Overrides Sub Read(ByVal rd As BinaryReader)
        MyBase.Read(rd)
        m_TopIndex = rd.ReadInt32
        m_BottomIndex = rd.ReadInt32
        ListItems.Read(rd)
    End Sub

    Public Overrides Sub Write(ByVal wt As BinaryWriter)
        MyBase.Write(wt)
        wt.Write(m_TopIndex)
        wt.Write(m_BottomIndex)
        ListItems.Write(wt)
    End Sub

    ''' <summary>
    ''' Example: zoom 1.5 gives 16 × 1.5 = 24, which is capped to a row height of 18.
    ''' </summary>
    Public Overloads Function GetIconWH(ByVal fZoom As Single) As Integer
        Dim wh As Integer = 0
        wh = C_IconWH * fZoom
        If wh > m_RowHeight Then wh = m_RowHeight
        Return wh
    End Function
    ''' <summary>
    ''' Measures "AA" with the style font at zoom 1 and adds 2, giving an unzoomed height; the
    ''' font's zoom is restored afterwards.
    ''' </summary>
    Friend Function CalcRowHeight(ByVal e As ReportDrawArgs) As Integer
        '测量字体的高度
        Dim fzoom As Single = Style.Font.Zoom
        Dim oStyle As Style = Me.Style
        oStyle.Font.Zoom = 1 '按比例计算的高
        Dim oFont As Font = e.GdiManager.GetFont(oStyle.Font)
        Dim nh As Integer = e.Graphics.MeasureString("AA", oFont).Height + 2
        oStyle.Font.Zoom = fzoom
        Return nh
    End Function
    ''' <summary>
    ''' Paints only when there is a parent container. Each visible item from m_TopIndex to the last
    ''' one gets a row rectangle from GetItemScreenRect with X and width taken from the drawing
    ''' rect, split into icon and text areas, and is drawn by OnPaintListItem; the borders follow.
    ''' Non-screen targets use zoom 1.
    ''' </summary>
    Public Overrides Sub OnPaint(ByVal sender As Object, ByVal e As elriRel.ReportDrawArgs)
        Dim ex As IExtendedDrawing = e.ExtendedDrawing
        Dim oContainer As RptContainerBase = Me.ParentContainer
        If Not oContainer Is Nothing Then
            Dim fZoom As Single = Root.Zoom '2008-6-30 通过缩放显示
            If e.DrawingTarget <> lbeDrawingTarget.ToScreen Then
                fZoom = 1
            End If
            '绘制列表
            Dim oStyle As Style = Me.Style
            Dim oBorder As Border = oStyle.LeftBorder
            Dim inia As Interior = oStyle.Interior
            '计算行的高度
            m_RowHeight = CalcRowHeight(e)
            Dim nRowHeight As Integer = CInt(m_RowHeight * fZoom)
            oStyle.Font.Zoom = fZoom
            Dim oFont As Font = e.GdiManager.GetFont(oStyle.Font)

            '计算可以显示的行数
            Dim nVisibleCount As Integer = Me.Height / m_RowHeight
            m_BottomIndex = m_ListItems.UBound
            Dim oListStyle As Style = Me.Style
            oListStyle.Font.Zoom = fZoom
            '
            Dim nIconWH As Integer = Me.GetIconWH(fZoom)
            Dim nIconSpacing As Integer = 3
            'is selected
            Dim bMeSelected As Boolean = Me.ParentContainer.Selected
            If TypeOf Me.ParentContainer Is RptClass Then
                Dim oClass As RptClass = Me.ParentContainer
                If oClass.ActiveList Is Me Then
                Else
                    bMeSelected = False
                End If
            End If

            Dim r As Rectangle
            Dim nY As Integer = r.Top
            Dim oDrawArgs As New RptListItemDrawArgs
            Dim itemSelected As Boolean = False

            oDrawArgs.Font = oFont
            Dim dr As Rectangle = e.DrawingRect
            For ii As Integer = m_TopIndex To Me.m_BottomIndex
                Dim oItem As RptListItemBase = Me.ListItems.Item(ii)
                If oItem.Visible > 0 Then
                    Dim rcia As Rectangle = GetItemScreenRect(e, ii)
                    rcia.X = dr.X + 1
                    rcia.Width = dr.Width - 2
                    '
                    Dim iciIcon As Rectangle = rcia
                    Dim rcTxt As Rectangle = rcia
                    iciIcon.Width = nIconWH
                    iciIcon.Height = rcia.Height
                    rcTxt.X = iciIcon.Right + 1 + nIconSpacing
                    rcTxt.Width = rcia.Right - rcTxt.Left - nIconSpacing
                    iciIcon.Inflate(0, -2)

                    itemSelected = (ii = m_SelectedIndex AndAlso bMeSelected) 'set selected value
                    ' The selection highlight is never drawn for non-screen targets.
                    If itemSelected AndAlso e.DrawingTarget <> lbeDrawingTarget.ToScreen Then
                        itemSelected = False
                    End If
                    oDrawArgs.SetValues(oItem, rcia, oListStyle, itemSelected)
                    oDrawArgs.IconRect = iciIcon
                    oDrawArgs.TextRect = rcTxt
                    '
                    OnPaintListItem(e, oDrawArgs)
                    '显示
                    nY += m_RowHeight
                End If
            Next

            Me.DrawBorders(e)

        End If
        ex = Nothing
    End Sub
    ''' <summary>
    ''' Maps the row's client rect into container coordinates, then through the root only when
    ''' drawing on screen. The argument is an item index, as IndexToClientY expects.
    ''' </summary>
    Public Function GetItemScreenRect(ByVal e As ReportDrawArgs, ByVal nVisibleIndex As Integer) As Rectangle
        Dim rc As Rectangle = ParentContainer.RectToScreen(Me.GetItemClientRect(nVisibleIndex))
        Dim rcia As Rectangle = IIf(e.IsDrawingOnScreen, Root.RectToScreen(rc), rc)
        Return rcia
    End Function
    ''' <summary>
    ''' Draws the icon, then the name. A selected row also gets its interior filled, a dashed black
    ''' hairline border and the note bubble; any item with a note gets a red mark between icon and
    ''' text. Overridable for other item layouts.
    ''' </summary>
    Protected Overridable Sub OnPaintListItem(ByVal e As elriRel.ReportDrawArgs, ByVal eListItem As RptListItemDrawArgs)
        Dim ex As IExtendedDrawing = e.ExtendedDrawing
        '
        Dim iciIcon As Rectangle = eListItem.IconRect
        Dim oItem As RptListItemBase = eListItem.Item
        ' GetIcon's result is converted with ToBitmap, so subclasses must return an icon.
        ex.DrawImage(e, oItem.GetIcon.ToBitmap, iciIcon)
        If eListItem.Selected Then
            Dim oSelStyle As New Style(eListItem.Style)
            oSelStyle.SetBorders(Color.Black, Border.LineStyle.Dash, Border.LineWeight.Hairline)
            '
            ex.FillRect(e, eListItem.TextRect, eListItem.Style.Interior)
            ex.DrawCellText(e, oItem.Name, eListItem.TextRect, oSelStyle, "")
            ex.DrawBorders(e, eListItem.TextRect, oSelStyle)
            '绘制注释文字
            DrawNoteText(eListItem.TextRect, e, oItem.Text, eListItem.Font)
        Else
            ex.DrawCellText(e, oItem.Name, eListItem.TextRect, eListItem.Style, "")
        End If
        '
        If oItem.HasText Then
            Dim oPt As New Point(iciIcon.Right + 1, iciIcon.Top + iciIcon.Height / 2)
            DrawNoteMark(oPt, e.Graphics)
        End If
        ex = Nothing
    End Sub
    ''' <summary>
    ''' Draws a 7-pixel red plus sign centred on pt.
    ''' </summary>
    Private Sub DrawNoteMark(ByVal pt As Point, ByVal g As Graphics)
        Dim oPen As Pen = Pens.Red
        g.DrawLine(oPen, pt.X - 3, pt.Y, pt.X + 3, pt.Y)
        g.DrawLine(oPen, pt.X, pt.Y - 3, pt.X, pt.Y + 3)
    End Sub
    ''' <summary>
    ''' Draws the note as a light yellow rounded bubble 30 px to the right of the text area, sized
    ''' to the measured text plus 3, and joins it to the row by a horizontal line starting 2 px past
    ''' the text area. Drawing is clipped to the span from the line start to the bubble's right
    ''' edge, intersected with the active page's clip. Exceptions are swallowed and the old clip is
    ''' always restored.
    ''' </summary>
    Private Sub DrawNoteText(ByVal TxtIC As Rectangle, ByVal e As ReportDrawArgs, ByVal sText As String, ByVal oFont As Font)
        ' An empty note draws nothing.
        If Len(sText) < 1 Then Exit Sub
        '
        Dim sz As SizeF = e.Graphics.MeasureString(sText, oFont)
        Dim ip As New Point(TxtIC.Right + 2, TxtIC.Top + TxtIC.Height / 2)
        TxtIC.X = TxtIC.Right + 30
        TxtIC.Height = sz.Height + 3
        TxtIC.Width = sz.Width + 3
        Dim oStyle As Style = Me.Style
        Dim inia As New Interior(Color.LightYellow, Color.LightYellow, Interior.PatternStyle.Solid)
        Dim ex As ExtendedGraphics = e.ExtendedGraphics
        ' Example: text area Right 200, Top 50, Height 20, text measuring 80 × 14: the line starts
        ' at (202, 60), the bubble is X 230, width 83, height 17, and the clip runs from X 202
        ' with width 313 - 202 = 111.
        Dim rcClip As Rectangle = TxtIC
        rcClip.Width = TxtIC.Right - ip.X
        rcClip.X = ip.X
        Dim page As RptContainerBase = Me.Root.ActivePage
        Dim rcActivePage As Rectangle = page.GetScreenClipRect(e)
        Dim rgOld As Region = ex.sysSetClip(Rectangle.Intersect(rcClip, rcActivePage))
        Try
            Dim ptNext As New Point(TxtIC.Left, TxtIC.Top + TxtIC.Height / 2)
            ' The bubble shrinks by 1 so its outline falls inside the clip.
            TxtIC.Width -= 1
            TxtIC.Height -= 1
            Dim oPen As Pen = e.GdiManager.GetBorderPen(oStyle.LeftBorder)
            Dim oBrush As Brush = e.GdiManager.GetInteriorBrush(inia)
            ex.FillRoundedRectangle(oBrush, TxtIC, 3)
            ex.DrawTextNoClip(sText, oStyle, TxtIC, "")
            ex.DrawRoundedRectangle(oPen, TxtIC, 3)
            ' The line's end point is moved to the start point's Y so the connector is horizontal.
            ptNext.Y = ip.Y
            ex.DrawBorder(oStyle.BottomBorder, ip, ptNext)
        Catch ex1 As Exception
        Finally
            ex.sysRestoreClip(rgOld)
        End Try
        ex = Nothing
    End Sub

    ''' <summary>
    ''' The parameter hides the field of the same name. Example: 18 × 4 visible items = 72, returned
    ''' as 73; with no visible items the floor of 3 gives 4.
    ''' </summary>
    Friend Function CalcHeightForAutoSize(ByVal m_RowHeight As Integer) As Integer
        Dim nh As Integer = m_RowHeight * ListItems.VisibleCount
        If nh < 3 Then nh = 3
        Return nh + 1
    End Function
    ''' <summary>
    ''' Enter adds a new item only while an editor is open. Up and Down move the selection only if
    ''' the new index exists, and while editing they place the editor on the new row with its text
    ''' selected.
    ''' </summary>
    Public Overrides Sub OnKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Select Case e.KeyCode
            Case Keys.Enter
                If Me.Root.EditorManager.IsStartEditing Then
                    Root.BeginUpdate()
                    Me.CreateNewItemAndEdit(DefaultItemName)
                    e.Handled = True
                    Root.EndUpdate(True)
                End If
            Case Keys.Up, Keys.Down
                Dim nIndex As Integer = Me.SelectedIndex
                If e.KeyCode = Keys.Up Then
                    nIndex -= 1
                Else
                    nIndex += 1
                End If
                If IndexIsValid(nIndex) Then
                    Dim bInEdtPrg As Boolean = Root.EditorManager.IsStartEditing
                    Me.SelectedIndex = nIndex
                    If bInEdtPrg AndAlso HasParent() Then
                        ' Setting SelectedIndex hid the editor, so it is placed again on the new
                        ' row.
                        Root.EditorManager.PlaceEditor(Me, False)
                        Root.EditingControl.SelectAll()
                        e.Handled = True
                    End If
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Example: DefaultItemName "Default" with selection 2 names the new item "Default2", replacing
    ''' the name given to CreateListItem. No item is added when CreateListItem returns Nothing.
    ''' </summary>
    Public Sub CreateNewItemAndEdit(ByVal sItemName As String)
        Dim oNew As RptListItemBase = CreateListItem(sItemName)
        If Not oNew Is Nothing Then
            '设置类型
            oNew.Name = sItemName & SelectedIndex
            CreateNewItemAndEdit(oNew)
        End If
    End Sub
    '添加新的项目，并设置名称为编辑模式,改版2009-10-7 按照Enter添加新的项目的时候，是在当前索引行的后面添加
    Public Sub CreateNewItemAndEdit(ByVal oListItem As RptListItemBase)
        If Not oListItem Is Nothing Then
            Dim nIndex As Integer = m_SelectedIndex + 1
            ' This fallback only matters when the Insert branch below runs.
            If Not IndexIsValid(nIndex) Then
                nIndex = ListItems.UBound
            End If
            If SelectedIndex >= ListItems.UBound Then
                ListItems.Add(oListItem)
                SelectedIndex = ListItems.UBound
            Else
                ListItems.Insert(oListItem, nIndex)
                SelectedIndex = nIndex
            End If
            If Not Me.ActivePage Is Nothing Then
                If Me.ParentContainer.ReadOnly OrElse Me.ActivePage.Locked Then
                    '没有编辑模式
                Else
                    If IndexIsValid(m_SelectedIndex) Then
                        Root.EditorManager.PlaceEditor(Me, False)
                    End If
                End If
            End If
        End If
    End Sub
    Public Overrides Sub OnMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub
    Public Overrides Sub OnMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Editing opens only when the shape is editable and its parent is not read-only.
        If Me.Editable AndAlso Me.ParentContainer.ReadOnly = False Then
            Root.EditorManager.PlaceEditor(Me, False)
        End If
    End Sub
    ''' <summary>
    ''' Selects the row under the pointer, if any. In a class shape it also makes this list the
    ''' active one, hiding any open editor and repainting.
    ''' </summary>
    Public Overrides Sub OnMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim pt As Point = ParentContainer.PointToClient(e.Location)
        Dim nSelectedIndex As Integer = YToItemIndex(pt.Y)
        If nSelectedIndex >= 0 Then
            Me.SelectedIndex = nSelectedIndex
        End If

        If TypeOf ParentContainer Is RptClass Then
            Dim oClass As RptClass = ParentContainer
            If oClass.ActiveList Is Me Then
            Else
                oClass.ActiveList = Me
                Dim eEdtMgr As Editors.EditorManager = Root.EditorManager
                If eEdtMgr.IsStartEditing Then eEdtMgr.HideEditor(False)
                RefreshMe()
            End If
        End If
    End Sub
    Public Overrides Sub OnMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim ptS As Point = Me.Root.PointToScreen(e.Location)
        ' The click zone is a strip one icon wide just left of the editor rect, i.e. the selected
        ' row's icon. Compared with a screen point. With no valid selection the rect is empty and
        ' has zero height, so the menu cannot open.
        Dim rcIA As Rectangle = GetEditorRect()
        Dim nIconWH As Integer = GetIconWH(Me.Root.Zoom)
        rcIA.X = rcIA.Left - nIconWH
        rcIA.Width = nIconWH
        ' If the parent is not yet selected, mouse up selects the row and activates this list much
        ' as OnMouseDown does, but without hiding the editor.
        If Not Me.ParentContainer.Selected Then
            Dim pt As Point = ParentContainer.PointToClient(e.Location)
            Dim nSelectedIndex As Integer = YToItemIndex(pt.Y)
            If nSelectedIndex >= 0 Then
                Me.SelectedIndex = nSelectedIndex
            End If

            If TypeOf ParentContainer Is RptClass Then
                Dim oClass As RptClass = ParentContainer
                If oClass.ActiveList Is Me Then
                Else
                    oClass.ActiveList = Me
                    RefreshMe()
                End If
            End If
        End If
        ' A left click on the icon rebuilds the menus and then opens the context menu.
        If rcIA.Contains(ptS) AndAlso e.Button = MouseButtons.Left Then
            ManagePopupMenus(e.Location)
            Me.Root.ActivePage.PopupContextMenu(ParentContainer, Me, e.Location)
        End If
    End Sub

    ''' <summary>
    ''' Menus are rebuilt only when the menu manager is on another shape. A class parent shows the
    ''' method menus; other parents get variable menus cleared and refilled with the keys "Primary"
    ''' and "Normal", with localized captions.
    ''' </summary>
    Public Overrides Sub ManagePopupMenus(ByVal tMouseLocation As System.Drawing.Point)
        If HasRoot() = False Then Exit Sub
        If Me.Root.MenuManager.CurrentShape Is Me Then
            '已经在显示中了，那么重新的更新菜单内容
        Else
            With Me.Root.MenuManager
                .Reset()
                If TypeOf ParentContainer Is RptClass Then
                    .MethodMenus.Visible = True
                Else
                    '添加原始属性菜单，供IRptclass接口的Elemetns可用
                    .VariableMenus.Clear()
                    .VariableMenus.Visible = True
                    Dim myres As New MyResManager(Root.Language)
                    .VariableMenus.Add("Primary", myres.GetText("Primary"), "")
                    .VariableMenus.Add("Normal", myres.GetText("Normal"), "")
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Handles the click by parent type and sets Cancel after handling it.
    ''' </summary>
    Public Overrides Sub OnClickContextMenuItem(ByVal sender As Object, ByVal e As ReportMenus.MenuArgs)
        If TypeOf ParentContainer Is RptClass Then
            UpdateClassVarMethod(e.MenuItem.Name)
            e.Cancel = True
        ElseIf TypeOf ParentContainer Is RptTable Then
            UpdateTableField(e.MenuItem.Name)
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Changes the selected item of the class's active list, falling back to ListA, which need not
    ''' be this list. Keys are matched case-insensitively; any other key leaves newValue at the
    ''' enum's zero value.
    ''' </summary>
    Private Sub UpdateClassVarMethod(ByVal menukey As String)
        If TypeOf ParentContainer Is RptClass Then
            Dim oClass As RptClass = ParentContainer

            Dim oList As RptListForShape = oClass.ListA
            If Not oClass.ActiveList Is Nothing Then
                oList = oClass.ActiveList
            End If

            If Not oList.SelectedItem Is Nothing Then
                ' Assumes class lists hold RptClassItem, as CreateListItem creates for class
                ' parents.
                Dim oItem As RptClassItem = oList.SelectedItem
                Dim oldValue As NetRptVarMethodType = oItem.VarMethodType

                Dim newValue As NetRptVarMethodType
                Select Case LCase(menukey)
                    Case "private" : newValue = NetRptVarMethodType.IsPrivate
                    Case "public" : newValue = NetRptVarMethodType.IsPublic
                    Case "protected" : newValue = NetRptVarMethodType.IsProtected
                    Case "friend" : newValue = NetRptVarMethodType.IsFriend
                End Select

                If oldValue <> newValue Then
                    oItem.VarMethodType = newValue
                    oClass.RefreshMe()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Works on the table's Rows list: "primary" (any case) makes a key field, and any other key
    ''' makes a normal field. The table repaints only if the type changed.
    ''' </summary>
    Private Sub UpdateTableField(ByVal menukey As String)
        If TypeOf ParentContainer Is RptTable Then
            Dim oTable As RptTable = ParentContainer
            Dim oList As RptListForShape = oTable.Rows

            If Not oList.SelectedItem Is Nothing Then
                Dim oItem As RptTableItem = oList.SelectedItem
                Dim oldValue As Byte = oItem.FieldType

                Select Case LCase(menukey)
                    Case "primary"
                        oItem.FieldType = NetRptFieldType.IsKeyPrimary
                    Case Else
                        oItem.FieldType = NetRptFieldType.IsNormal
                End Select
                If oldValue <> oItem.FieldType Then
                    oTable.RefreshMe()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the screen rect of the selected row's text area: from 5 px past the icon to 5 px
    ''' before the row end, 1 px shorter, shifted by (1, 1). Example: row X 100, Right 300, icon 16
    ''' gives X 121 and width 174, then X 122 after the shift. It is empty when no row is validly
    ''' selected.
    ''' </summary>
    Public Overrides Function GetEditorRect() As Rectangle
        Dim rcIA As Rectangle = Rectangle.Empty
        If IndexIsValid(m_SelectedIndex) Then
            rcIA = Me.Root.RectToScreen(ParentContainer.RectToScreen(GetItemClientRect(m_SelectedIndex)))
            Dim nW As Integer = rcIA.Right
            rcIA.X = rcIA.X + GetIconWH(Root.Zoom) + 5
            rcIA.Width = nW - rcIA.X - 5
            rcIA.Height -= 1
            rcIA.Offset(1, 1)
        End If
        Return rcIA
    End Function
    Public Function IndexIsValid() As Boolean
        Return IndexIsValid(m_SelectedIndex)
    End Function

    ''' <summary>
    ''' Valid means 0 ≤ nIndex &lt; Count, so -1 or any index past the end is rejected.
    ''' </summary>
    Public Function IndexIsValid(ByVal nIndex As Integer) As Boolean
        Return nIndex >= 0 AndAlso nIndex < ListItems.Count
    End Function

    ''' <summary>
    ''' A class parent gets a class item marked as a method when ListB is active and as a variable
    ''' otherwise; a table parent gets a table item. With no parent, or any other parent, it returns
    ''' Nothing.
    ''' </summary>
    Friend Function CreateListItem(ByVal sItemName As String) As RptListItemBase
        If HasParent() Then
            If TypeOf ParentContainer Is RptClass Then
                Dim oClassItem As RptClassItem = New RptClassItem()
                oClassItem.Name = sItemName
                Dim oClass As RptClass = ParentContainer
                If oClass.ActiveList Is oClass.ListB Then
                    oClassItem.VarOrMethod = NetRptVarOrMethod.IsMethold
                Else
                    oClassItem.VarOrMethod = NetRptVarOrMethod.IsVar
                End If
                Return oClassItem
            ElseIf TypeOf ParentContainer Is RptTable Then
                Dim oTableItem As RptTableItem = New RptTableItem()
                oTableItem.Name = sItemName
                Return oTableItem
            End If
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Unlike OnKeyDown, this clamps to the list ends and returns True for Up and Down even when
    ''' the selection cannot move. It does not place the editor again, so an editor open on this
    ''' list ends up hidden.
    ''' </summary>
    Public Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Select Case keyData
            Case Keys.Up
                Dim nIndex As Integer = SelectedIndex - 1
                If nIndex < 0 Then nIndex = 0
                SelectedIndex = nIndex
                Return True
            Case Keys.Down
                Dim nIndex As Integer = SelectedIndex + 1
                If nIndex > ListItems.UBound Then nIndex = ListItems.UBound
                SelectedIndex = nIndex
                Return True
        End Select
        Return False
    End Function
    ''' <summary>
    ''' Returns where a connector meets the list. For a valid item it is level with the row's centre
    ''' (container Y + row top + half a row) on the left or right edge; otherwise CalcTouchPoint
    ''' works on the whole rect. The rect's X is the container X plus Left.
    ''' </summary>
    Public Overrides Function GetTouchPoint(ByVal eConnArgs As RptTouchPointArgs) As Point
        Dim rect As Rectangle = GetClientRect()
        Dim oContainerLocation As Point = Me.ParentContainer.Location
        rect.X = oContainerLocation.X + Left


        If IndexIsValid(eConnArgs.ConnItemIndex) Then
            Dim retPoint As Point
            retPoint.Y = oContainerLocation.Y + Me.IndexToClientY(eConnArgs.ConnItemIndex) + Me.m_RowHeight / 2
            Dim oLine As MathLine = eConnArgs.ConnLine
            Dim midX As Integer = rect.Left + rect.Width / 2
            ' At the start or end, the right edge is used unless X2 is at or left of the left
            ' edge; otherwise the left edge is used only when X1 is left of it. Example: left 50,
            ' width 100, X2 200 gives X 150.
            If eConnArgs.IsStartOrEnd Then
                If eConnArgs.ConnLine.X2 > rect.Left Then
                    retPoint.X = rect.Right
                Else
                    retPoint.X = rect.Left
                End If
            Else
                If eConnArgs.ConnLine.X1 < rect.Left Then
                    retPoint.X = rect.Left
                Else
                    retPoint.X = rect.Right
                End If
            End If
            Return retPoint
        Else
            Return CalcTouchPoint(rect, eConnArgs)
        End If
    End Function
End Class
''' <summary>
''' Item shown in a list. Subclasses supply the icon and may add fields, and the base Read, Write
''' and CopyFrom cover only the six fields here.
''' </summary>
Public MustInherit Class RptListItemBase
    Implements IReadWrite
    '类型,供自己设置
    Public Type1 As Byte = 0
    Public Type2 As Byte = 0
    Public Type3 As Byte = 0
    ''' <summary>
    ''' An item with 0 takes no row: it is skipped by layout, painting and hit testing.
    ''' </summary>
    Public Visible As Byte = 1
    '
    Public Name As String = ""
    Public Text As String = ""
    ''' <summary>
    ''' Painting converts the result to a bitmap for the icon area.
    ''' </summary>
    Public MustOverride Function GetIcon() As Icon
    ''' <summary>
    ''' Must match Write's order: four bytes, then the length-prefixed name and note strings.
    ''' </summary>
    Public Overridable Sub Read(ByVal rd As BinaryReader) Implements IReadWrite.Read
        Type1 = rd.ReadByte
        Type2 = rd.ReadByte
        Type3 = rd.ReadByte
        Visible = rd.ReadByte
        Name = rd.ReadString
        Text = rd.ReadString
    End Sub

    Public Overridable Sub Write(ByVal wt As BinaryWriter) Implements IReadWrite.Write
        wt.Write(Type1)
        wt.Write(Type2)
        wt.Write(Type3)
        wt.Write(Visible)
        wt.Write(Name)
        wt.Write(Text)
    End Sub
    ''' <summary>
    ''' Copies only the base fields, not any subclass fields.
    ''' </summary>
    Public Sub CopyFrom(ByVal oSource As RptListItemBase)
        With oSource
            Me.Type1 = .Type1
            Me.Type2 = .Type2
            Me.Type3 = .Type3
            Me.Visible = .Visible
            Me.Name = .Name
            Me.Text = .Text
        End With
    End Sub
    ''' <summary>
    ''' A non-empty note gives the red mark and, when selected, the bubble.
    ''' </summary>
    Public Function HasText() As Boolean
        Return Len(Me.Text) > 0
    End Function
End Class

End Namespace
