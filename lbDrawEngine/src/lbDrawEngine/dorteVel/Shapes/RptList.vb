' Draws a vertical list of items inside a report shape, each row with an icon and a name, and
' keeps a selection that can be edited in place through the root's editor manager. Items live in
' the RptListItems collection, but every index this class keeps (selection, top row, bottom row)
' refers to a cached list of the visible items. OnBeforePaint runs first: it measures the row
' height from the font and then either sizes the shape to fit every row or shows a scrollbar.
' OnPaint then draws rows from the top index until the height runs out, passing each row to
' OnPaintListItem. Mouse, key and scrollbar events turn positions into indices and feed them back
' into the selection and top row.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Imports lbDrawEngine.elriRel


Namespace lbDrawEngine.dorteVel.Shapes

    Public Class RptList
        Inherits RptContainerBase


        ''' <summary>
        ''' Icon side in unzoomed pixels; GetIconWH scales it by Root.Zoom and caps it at the row
        ''' height.
        ''' </summary>
        Const C_IconWH As Integer = 16

        ''' <summary>
        ''' Index into VisibleItems of the first drawn row. Several methods clamp it to at least 0,
        ''' OnPaint also caps it at Count-1, and it is reset to 0 whenever no scrollbar is needed.
        ''' </summary>
        Protected m_TopRowIndex As Integer = 0
        ''' <summary>
        ''' Last row that the most recent OnPaint drew completely; ProcessCmdKey compares against it
        ''' to decide when Down must scroll.
        ''' </summary>
        Protected m_BottomIndex As Integer = 0
        Protected m_ListItems As RptListItems
        ''' <summary>
        ''' Index into VisibleItems, not into ListItems; it becomes -1 when SelectedItem is set to
        ''' an item that is not visible.
        ''' </summary>
        Protected m_SelectedIndex As Integer = 0
        ''' <summary>
        ''' Unzoomed row height in pixels. The initial 5 only lasts until OnBeforePaint stores the
        ''' value from CalcRowHeight.
        ''' </summary>
        Protected m_RowHeight As Integer = 5

        ''' <summary>
        ''' Name prefix for items added with Enter while editing; CreateNewItemAndEdit appends the
        ''' current selected index to it.
        ''' </summary>
        Public DefaultItemName As String = "Default"

        ''' <summary>
        ''' Created on demand by VS, or rebound by Read to the scrollbar that comes back in
        ''' ShapeList; WithEvents lets scrolling drive m_TopRowIndex.
        ''' </summary>
        WithEvents m_VS As RptScrollBar

        ' 视图项
        Private m_VisibleItems As List(Of RptListItemBase) = Nothing


        ''' <summary>
        ''' On first access this builds a hidden vertical scrollbar and adds it to ShapeList, so
        ''' OnPaint paints it as a child through ShapeList.Paint. The shape's own update bracket
        ''' surrounds the change.
        ''' </summary>
        Public ReadOnly Property VS() As RptScrollBar
            Get
                If m_VS Is Nothing Then
                    BeginUpdate()
                    m_VS = New RptScrollBar(Root, True)
                    m_VS.F_SetOriention(RptScrollBar.SBOriention.V)
                    m_VS.Visible = False
                    ShapeList.Add(m_VS)
                    EndUpdate(False)
                End If
                Return m_VS
            End Get
        End Property

        ''' <summary>
        ''' Copies the scrollbar position into the top row. It repaints only when the shape has a
        ''' parent and no update is open, so a change made inside OnBeforePaint's
        ''' BeginUpdate/EndUpdate does not repaint at once.
        ''' </summary>
        Private Sub m_VS_ValueChanged(sender As Object, e As Shapes.RptValueChangedArgs) Handles m_VS.ValueChanged
            If m_TopRowIndex <> e.NewValue Then
                m_TopRowIndex = e.NewValue
                If HasParent() AndAlso (IsUpdating() = False) Then
                    RefreshMe()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Setup runs inside a root update bracket: the shape is tagged as a list, gets an empty
        ''' item collection, and is made editable with a single-line editor.
        ''' </summary>
        Public Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
            MyBase.New(oRoot, bAllocID)
            oRoot.BeginUpdate()

            m_Type2 = Shapes.NetRptShapeType.IsList
            m_ListItems = New RptListItems(oRoot)

            Me.ReadOnly = False
            EditorMultiLine = False

            oRoot.EndUpdate(False)
        End Sub

        ''' <summary>
        ''' Always adds a RptTableItem, whatever the parent. The VisibleItems cache is not rebuilt
        ''' here; OnBeforePaint rebuilds it before the next paint.
        ''' </summary>
        Public Sub AddItem(ByVal sText As String)
            Dim oItem As New RptTableItem
            oItem.Name = sText

            ListItems.Add(oItem)
        End Sub

        ''' <summary>
        ''' The setter has no range check; callers such as OnKeyDown and ProcessCmdKey clamp or
        ''' validate the index first.
        ''' </summary>
        Public Property SelectedIndex() As Integer
            Get
                Return m_SelectedIndex
            End Get
            Set(ByVal value As Integer)
                ' When the editor is open on this shape, it is hidden before the index moves, so
                ' the editor is not left over the old row. The shape then repaints.
                If value <> m_SelectedIndex Then
                    Dim EditorManager = Root.EditorManager
                    If (EditorManager.IsStartEditing()) Then
                        Dim OldEditInfo = EditorManager.GetOldEditorInfo()
                        If OldEditInfo.OldShape Is Me Then
                            EditorManager.HideEditor(False)
                        End If
                    End If
                    m_SelectedIndex = value
                    RefreshMe()
                End If
            End Set
        End Property

        ''' <summary>
        ''' The getter returns Nothing for any index outside VisibleItems. The setter relies on
        ''' IndexOf, so an item that is not visible gives -1. Unlike SelectedIndex, the setter
        ''' neither hides the editor nor repaints.
        ''' </summary>
        Public Property SelectedItem As RptListItemBase
            Get
                If m_SelectedIndex >= 0 AndAlso m_SelectedIndex < VisibleItems.Count Then
                    Return VisibleItems(m_SelectedIndex)
                Else
                    Return Nothing
                End If
            End Get
            Set(value As RptListItemBase)
                m_SelectedIndex = VisibleItems.IndexOf(value)
            End Set
        End Property

        ''' <summary>
        ''' Text is the selected item's Name and is empty when nothing is selected. The setter trims
        ''' the value and splits it at the first colon. For example, "Id:primary key" sets Name to
        ''' "Id" and Text to "primary key". "Id" alone sets only the Name and keeps the old Text. An
        ''' empty value asks before deleting the item.
        ''' </summary>
        Public Overrides Property Text() As String
            Get
                If IndexIsValid() Then
                    Return SelectedItem.Name
                Else
                    Return ""
                End If
            End Get
            Set(ByVal value As String)
                If IndexIsValid() Then
                    value = Trim(value)
                    If Len(value) > 0 Then
                        Dim sName As String = ""
                        Dim sText As String = ""
                        ParseNameText(value, ":", sName, sText)
                        SelectedItem.Name = sName
                        If Len(sText) > 0 Then
                            SelectedItem.Text = sText
                        End If

                    Else
                        ' The item is removed through ListItems.IndexOf because SelectedIndex
                        ' counts visible items, not stored ones. After the cache is rebuilt,
                        ' deleting the last row moves the selection up to the new last row. This
                        ' gives -1 when the list becomes empty.
                        If MsgBox("要删除当前项吗?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then ' 删除
                            Dim nCurrIndex As Integer = SelectedIndex
                            If IndexIsValid(nCurrIndex) Then
                                ListItems.RemoveAt(ListItems.IndexOf(SelectedItem))
                                m_VisibleItems = ListItems.GetVisibleItems()
                                If nCurrIndex > VisibleItems.Count - 1 Then
                                    SelectedIndex = VisibleItems.Count - 1
                                End If
                            End If
                        End If
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Scans with a 1-based Mid; only the first separator counts. With the separator at
        ''' position i, the first i-1 characters become the name and the remaining Len-i characters
        ''' become the text. For example, "a:b:c" gives name "a" and text "b:c". Without a
        ''' separator, the whole string is the name and the text is empty.
        ''' </summary>
        Private Sub ParseNameText(ByVal sNameAndText As String, ByVal SepChar As Char, ByRef rtName As String, ByRef rtText As String)
            Dim nLength As Integer = Len(sNameAndText)
            For i As Integer = 1 To nLength
                If Mid(sNameAndText, i, 1) = SepChar Then
                    rtName = MyLeft(sNameAndText, i - 1)
                    rtText = MyRight(sNameAndText, Len(sNameAndText) - i)
                    Return
                End If
            Next i
            rtName = sNameAndText
            rtText = ""
        End Sub

        ''' <summary>
        ''' Divides the client Y by the unzoomed row height, floors the result with Int and adds the
        ''' top row. For example, with top 3, row height 18 and y 40: 40/18 = 2.2, Int gives 2, and
        ''' the result is row 5. The result is not bounded by the item count. A row height of 0
        ''' gives back the top row through SafeDiv.
        ''' </summary>
        Private Function YToItemIndex(ByVal clientY As Integer) As Integer
            If m_TopRowIndex < 0 Then
                m_TopRowIndex = 0
            End If
            Dim dwOffY As Integer = Int(SafeDiv(clientY, m_RowHeight))
            Return m_TopRowIndex + dwOffY
        End Function

        ''' <summary>
        ''' Only the Y coordinate matters; every column of a row maps to the same index.
        ''' </summary>
        Public Function PointToItemIndex(ByVal clintPt As Point) As Integer
            Return YToItemIndex(clintPt.Y)
        End Function

        ''' <summary>
        ''' Inverse of YToItemIndex. Rows above the top row get a negative Y; for example, index 5
        ''' with top 3 and height 18 gives 36.
        ''' </summary>
        Private Function IndexToClientY(ByVal nItemIndex As Integer) As Integer
            Return ((nItemIndex - m_TopRowIndex) * m_RowHeight)
        End Function

        Public ReadOnly Property ListItems() As RptListItems
            Get
                Return m_ListItems
            End Get
        End Property

        ''' <summary>
        ''' Lazy cache of ListItems.GetVisibleItems(). It is rebuilt explicitly after inserts and
        ''' deletes and on every OnBeforePaint, so it can be stale between those points.
        ''' </summary>
        Friend ReadOnly Property VisibleItems() As List(Of RptListItemBase)
            Get
                If m_VisibleItems Is Nothing Then
                    m_VisibleItems = ListItems.GetVisibleItems()
                End If
                Return m_VisibleItems
            End Get
        End Property

        ''' <summary>
        ''' Only stores the value; the scrollbar is not moved and nothing is repainted.
        ''' </summary>
        Public Property TopRowIndex() As Integer
            Get
                Return m_TopRowIndex
            End Get
            Set(ByVal value As Integer)
                If m_TopRowIndex <> value Then
                    m_TopRowIndex = value
                End If
            End Set
        End Property

        Public ReadOnly Property BottomIndex() As Integer
            Get
                Return m_BottomIndex
            End Get
        End Property

        ''' <summary>
        ''' The read order must mirror Write: base data, top index, bottom index, then items. The
        ''' scrollbar comes back as an ordinary child in ShapeList, so the first RptScrollBar found
        ''' is rebound to m_VS and VS does not create a second one.
        ''' </summary>
        Public Overrides Sub Read(ByVal rd As IO.BinaryReader)
            MyBase.Read(rd)

            m_TopRowIndex = rd.ReadInt32
            m_BottomIndex = rd.ReadInt32


            ListItems.Read(rd)

            For i As Integer = 0 To ShapeList.UBound
                Dim Zp As RptShapeBase = ShapeList.Item(i)
                If TypeOf (Zp) Is RptScrollBar Then
                    m_VS = Zp
                    Exit For
                End If
            Next i

        End Sub

        ''' <summary>
        ''' Writes the fields in the exact order Read expects them.
        ''' </summary>
        Public Overrides Sub Write(ByVal wt As IO.BinaryWriter)
            MyBase.Write(wt)
            wt.Write(m_TopRowIndex)
            wt.Write(m_BottomIndex)

            ListItems.Write(wt)
        End Sub

        ''' <summary>
        ''' Scales the icon by zoom and caps it at the unzoomed row height. For example, zoom 1.5
        ''' gives 16*1.5 = 24, which is cut to 18 when the row height is 18.
        ''' </summary>
        Public Function GetIconWH() As Integer
            Dim nIcoWH As Integer = 0
            nIcoWH = C_IconWH * Root.Zoom
            If nIcoWH > m_RowHeight Then nIcoWH = m_RowHeight
            Return nIcoWH
        End Function

        ''' <summary>
        ''' Measures "AA" with the font zoom temporarily set to 1, so the height is unzoomed, then
        ''' restores the zoom. Two pixels of spacing are added, and the float height is converted to
        ''' Integer on assignment.
        ''' </summary>
        Friend Function CalcRowHeight(ByVal e As ReportDrawArgs) As Integer
            Dim nRowHeight As Integer

            Dim fOldZoom As Single = Style.Font.Zoom
            With Style
                .Font.Zoom = 1
                Dim oFont As Font = e.GdiManager.GetFont(.Font)
                nRowHeight = e.Graphics.MeasureString("AA", oFont).Height + 2
                .Font.Zoom = fOldZoom
            End With

            Return nRowHeight
        End Function

        ''' <summary>
        ''' Also stores the row height as a side effect. The height is rows times row height plus 2
        ''' pixels of border. For example, 4 items at 18 give 74, while an empty list gives 0, which
        ''' is raised to the minimum of 3.
        ''' </summary>
        Friend Function CalcHeightForAutoSize(ByVal e As ReportDrawArgs) As Integer

            m_RowHeight = CalcRowHeight(e)

            Dim nHeight As Integer
            Dim oVisibleItems = ListItems.GetVisibleItems()
            nHeight = (m_RowHeight * oVisibleItems.Count)
            If nHeight < 3 Then
                nHeight = 3
            Else
                nHeight += 2
            End If

            Return nHeight
        End Function

        ''' <summary>
        ''' Paints only while the shape has a parent container. Items are drawn first, then the
        ''' child shapes (the scrollbar), then the borders, so the last two sit on top of the rows.
        ''' </summary>
        Public Overrides Sub OnPaint(ByVal sender As Object, ByVal e As ReportDrawArgs)
            Dim TheDraw As IExtendedDrawing = e.ExtendedDrawing

            Dim nItemCount As Integer = m_ListItems.Count
            Dim oParent = ParentContainer
            If oParent Is Nothing = False Then

                Dim zoom As Single = Root.Zoom
                If VisibleItems.Count > 0 Then

                    Dim RowRect As Rectangle = Rectangle.Empty ' 单个 元素的 RECT
                    Dim x As Style = Style

                    ' Clamps the top row into range, since the scrollbar or a deletion can leave
                    ' it outside the current visible list.
                    If m_TopRowIndex < 0 Then
                        m_TopRowIndex = 0
                    End If

                    If m_TopRowIndex >= VisibleItems.Count Then
                        m_TopRowIndex = (VisibleItems.Count - 1)
                    End If

                    ' On-screen step between rows. Y below advances in unzoomed units because it
                    ' is compared with Height, while RowRect advances in zoomed screen units.
                    Dim nRowHeight As Integer = (m_RowHeight * Root.Zoom)
                    Dim Y As Integer = 1


                    Dim oColumnFont As Font = e.GdiManager.GetFont(x.Font)

                    Dim DrawArgs As New RptListItemDrawArgs()
                    DrawArgs.Font = oColumnFont

                    Dim sty As Style = Style

                    sty.Font.Zoom = Root.Zoom

                    Dim nIconWH = GetIconWH()

                    Dim iPad As Integer = 3
                    ' For a part, the parent's selection counts. Under a RptClass, only the
                    ' parent's active list shows its highlight.
                    Dim bSelected = Selected
                    If IsPart() Then
                        bSelected = ParentContainer.Selected
                        If TypeOf (ParentContainer) Is RptClass Then
                            Dim cls = CType(ParentContainer, RptClass)
                            If cls.ActiveList IsNot Me Then
                                bSelected = False
                            End If
                        End If
                    End If


                    Dim n = m_TopRowIndex
                    Dim i_max As Integer = VisibleItems.Count
                    Dim lBottom As Integer = (Height - 1)
                    Dim bIsSelcted As Boolean = False
                    ' Draws rows while unzoomed space remains and items are left. For example,
                    ' Height 60 and row height 18 give lBottom 59; rows start at Y 1, 19, 37 and
                    ' 55, so four rows are drawn and the loop stops at Y 73.
                    While Y < lBottom AndAlso n < i_max
                        ' Only the first row's rectangle is computed from the shape's geometry;
                        ' later rows are offset from it. It is widened to the drawing rect minus
                        ' one pixel per side.
                        If n = m_TopRowIndex Then
                            RowRect = GetItemScreenRect(e, n)
                            RowRect.X = e.DrawingRect.X + 1
                            RowRect.Width = e.DrawingRect.Width - 2
                        End If

                        ' Records the last row started; the check after the loop drops it again if
                        ' that row overflowed.
                        m_BottomIndex = n
                        Dim item As RptListItemBase = VisibleItems(n)


                        Dim IconRect As Rectangle = RowRect
                        Dim TxtRect As Rectangle = RowRect

                        ' The icon takes the left part of the row. The text starts 1 pixel plus 3
                        ' of padding after it and stops 3 pixels before the row's right edge. The
                        ' icon is then shrunk by 2 pixels at the top and the bottom.
                        IconRect.Width = nIconWH
                        IconRect.Height = RowRect.Height
                        TxtRect.X = IconRect.Right + 1 + iPad
                        TxtRect.Width = RowRect.Right - TxtRect.Left - iPad

                        ' Draw the icon
                        IconRect.Inflate(0, -2)

                        bIsSelcted = (n = m_SelectedIndex AndAlso bSelected)
                        ' Selection highlights appear only on screen, never when printing or
                        ' exporting.
                        If e.DrawingTarget <> lbeDrawingTarget.ToScreen Then bIsSelcted = False
                        DrawArgs.SetValues(item, RowRect, sty, bIsSelcted)
                        DrawArgs.IconRect = IconRect
                        DrawArgs.TextRect = TxtRect

                        OnPaintListItem(e, DrawArgs)

                        RowRect.Y += nRowHeight
                        Y += m_RowHeight
                        n += 1
                    End While

                    ' If the last row overran the bottom (Y 73 > 59 in the example above), it was
                    ' only partly visible, so the bottom index moves back to the last full row, 2.
                    If Y > lBottom Then
                        m_BottomIndex = (m_BottomIndex - 1)
                    End If
                End If

                ShapeList.Paint(sender, e)
                DrawBorders(e)
            End If

            TheDraw = Nothing
        End Sub

        ''' <summary>
        ''' Draws the icon first. A selected row gets a copy of the style with a black dashed
        ''' hairline border, a filled text area, and, on screen, the item's note bubble. Other rows
        ''' draw just the name. Items with note text also get a red cross mark on screen.
        ''' </summary>
        Protected Overridable Sub OnPaintListItem(ByVal e As ReportDrawArgs, ByVal eListItem As RptListItemDrawArgs)
            Dim TheDraw = e.ExtendedDrawing

            Dim IconRect As Rectangle = eListItem.IconRect
            Dim item As RptListItemBase = eListItem.Item

            Using oIconBmp As Bitmap = item.GetIcon().ToBitmap
                TheDraw.DrawImage(e, oIconBmp, IconRect)
            End Using

            If eListItem.Selected = True Then

                Dim sty As New Style(eListItem.Style)
                sty.SetBorders(Color.Black, Border.LineStyle.Dash, Border.LineWeight.Hairline)

                TheDraw.FillRect(e, eListItem.TextRect, eListItem.Style.Interior)

                TheDraw.DrawCellText(e, item.Name, eListItem.TextRect, sty)
                TheDraw.DrawBorders(e, eListItem.TextRect, sty)

                If e.DrawingTarget = lbeDrawingTarget.ToScreen Then
                    DrawNoteText(eListItem.TextRect, e, item.Text, eListItem.Font)
                End If
            Else
                TheDraw.DrawCellText(e, item.Name, eListItem.TextRect, eListItem.Style)

            End If

            If item.HasText = True AndAlso e.DrawingTarget = lbeDrawingTarget.ToScreen Then
                ' The mark sits on the icon's right edge at half its height.
                Dim pt As New Point((IconRect.Right + 1), (IconRect.Top + (IconRect.Height / 2)))
                DrawNoteMark(pt, e.Graphics)
            End If

            TheDraw = Nothing
        End Sub

        ''' <summary>
        ''' Draws a red cross 7 pixels wide and tall, centred on pt.
        ''' </summary>
        Private Sub DrawNoteMark(ByVal pt As Point, ByVal g As Graphics)
            Dim oPen As Pen = Pens.Red
            g.DrawLine(oPen, (pt.X - 3), pt.Y, (pt.X + 3), pt.Y)
            g.DrawLine(oPen, pt.X, (pt.Y - 3), pt.X, (pt.Y + 3))
        End Sub


        ''' <summary>
        ''' Draws nothing for empty text. The bubble has the same top as the text rect and starts 30
        ''' pixels past its right edge, plus the scrollbar width when one is shown. Its size is the
        ''' measured text plus 3.
        ''' </summary>
        Private Sub DrawNoteText(ByVal TxtIC As Rectangle, ByVal e As ReportDrawArgs, ByVal sText As String, ByVal oFont As Font)
            If Len(sText) < 1 Then Exit Sub

            Dim szStr As SizeF = e.Graphics.MeasureString(sText, oFont)
            Dim ptStart As New Point(TxtIC.Right + 2, TxtIC.Top + TxtIC.Height / 2)

            TxtIC.X = TxtIC.Right + 30 + GetScrollWidth()
            TxtIC.Height = szStr.Height + 3
            TxtIC.Width = szStr.Width + 3

            Dim sty As Style = Style
            Dim myBrush1 As New Interior(Color.LightYellow, Color.LightYellow, Interior.PatternStyle.Solid)

            Dim TheDraw = e.ExtendedGraphics


            ' Clips drawing to the span from the connector's start to the bubble's right edge,
            ' intersected with the active page's visible area. The old clip region is restored in
            ' Finally even if drawing fails.
            Dim ClipRect As Rectangle = TxtIC
            With ClipRect
                .Width = TxtIC.Right - ptStart.X
                .X = ptStart.X
            End With

            Dim XClip = Root.ActivePage
            Dim RectClip As Rectangle = XClip.GetScreenClipRect(e)
            Dim TheOldRegion As Region = TheDraw.sysSetClip(Rectangle.Intersect(ClipRect, RectClip))
            Try
                Dim ptEnd As New Point(TxtIC.Left, TxtIC.Top + TxtIC.Height / 2)
                TxtIC.Width = TxtIC.Width - 1
                TxtIC.Height = TxtIC.Height - 1

                Dim myPen As Pen = e.GdiManager.GetBorderPen(sty.LeftBorder)
                Dim oBrush As Brush = e.GdiManager.GetInteriorBrush(myBrush1)
                TheDraw.FillRoundedRectangle(oBrush, TxtIC, 3)
                TheDraw.DrawTextNoClip(sText, sty, TxtIC)
                TheDraw.DrawRoundedRectangle(myPen, TxtIC, 3)

                ' The connector is a horizontal line at the text rect's mid-height, from 2 pixels
                ' right of the row to the bubble's left edge.
                ptEnd.Y = ptStart.Y
                TheDraw.DrawBorder(sty.BottomBorder, ptStart, ptEnd)
            Catch ex As Exception
            Finally
                TheDraw.sysRestoreClip(TheOldRegion)
            End Try

            TheDraw = Nothing
        End Sub

        ''' <summary>
        ''' Enter, only while editing, inserts a new item after the selection and starts editing it.
        ''' Up and Down move the selection only to a valid index; while editing, the editor follows
        ''' to the new row with all its text selected.
        ''' </summary>
        Public Overrides Sub OnKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            Select Case e.KeyCode
                Case Keys.Enter
                    If Root.EditorManager.IsStartEditing() Then
                        Root.BeginUpdate()
                        CreateNewItemAndEdit(DefaultItemName)
                        e.Handled = True
                        Root.EndUpdate()
                    End If
                Case Keys.Up, Keys.Down
                    Dim index As Integer = SelectedIndex
                    If e.KeyCode = Keys.Up Then
                        index -= 1
                    Else
                        index += 1
                    End If
                    If IndexIsValid(index) Then
                        Dim bEditing = Root.EditorManager.IsStartEditing()
                        SelectedIndex = index
                        If bEditing AndAlso HasParent() Then
                            Root.EditorManager.PlaceEditor(Me, False)
                            Root.EditingControl.SelectAll()
                            e.Handled = True
                        End If
                    End If
            End Select
        End Sub

        ''' <summary>
        ''' The new name is the prefix plus the current selected index, so "Default" with row 2
        ''' selected gives "Default2". Nothing is added when CreateListItem returns Nothing.
        ''' </summary>
        Public Sub CreateNewItemAndEdit(ByVal sItemName As String)
            Dim NewItem As RptListItemBase = CreateListItem(sItemName)
            If NewItem Is Nothing = False Then
                NewItem.Name = sItemName & SelectedIndex
                CreateNewItemAndEdit(NewItem)
            End If
        End Sub

        ''' <summary>
        ''' The new item goes right after the selected item's position in ListItems, or at position
        ''' 0 when nothing is selected (nInsertAfter is -1). When the selected item is at or past
        ''' ListItems.UBound, the new item is appended instead of inserted.
        ''' </summary>
        Public Sub CreateNewItemAndEdit(ByVal oListItem As RptListItemBase)
            If oListItem Is Nothing = False Then
                Dim nInsertAfter As Integer = 0
                Dim oListItemWash As RptListItemBase = SelectedItem
                If oListItemWash Is Nothing Then
                    ' LISTBOX空时：
                    nInsertAfter = -1
                Else
                    nInsertAfter = ListItems.IndexOf(oListItemWash)
                End If
                Dim nInsertPos As Integer = (nInsertAfter + 1)
                If ListItems.IndexIsvalid(nInsertPos) = False Then
                    nInsertPos = ListItems.UBound
                End If
                If nInsertAfter >= ListItems.UBound Then
                    ListItems.Add(oListItem)
                Else
                    ListItems.Insert(oListItem, nInsertPos)
                End If
                ' The cache must be rebuilt before SelectedItem is set, because SelectedItem looks
                ' the item up in VisibleItems.
                m_VisibleItems = ListItems.GetVisibleItems()
                SelectedItem = oListItem
                ' The editor is placed only when there is an active page, the parent is not
                ' read-only, the page is not locked, and the new item was found among the visible
                ' items.
                If ActivePage IsNot Nothing Then
                    If ParentContainer.ReadOnly OrElse ActivePage.Locked Then
                        ' 则不能编辑TEXT
                    Else
                        If IndexIsValid(m_SelectedIndex) Then
                            Root.EditorManager.PlaceEditor(Me, False)
                        End If
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Mouse movement does nothing in this shape, and the base handler is not called.
        ''' </summary>
        Public Overrides Sub OnMouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)

        End Sub

        ''' <summary>
        ''' Selects the row under the pointer. Only negative indices are rejected, so a click below
        ''' the last row stores an index that IndexIsValid and SelectedItem then treat as no
        ''' selection. Clicking a class list that is not yet active also closes any open editor and
        ''' repaints.
        ''' </summary>
        Public Overrides Sub OnMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)

            Dim ptInContainer As Point = PointToClient(e.Location)


            Dim nItemIndex As Integer = YToItemIndex(ptInContainer.Y)

            If nItemIndex >= 0 Then
                SelectedIndex = nItemIndex
            End If


            If TypeOf (ParentContainer) Is RptClass Then
                Dim cls = CType(ParentContainer, RptClass)
                If cls.ActiveList IsNot Me Then
                    Dim EditMgr = Root.EditorManager
                    If EditMgr.IsStartEditing() Then
                        EditMgr.HideEditor(False)
                    End If
                    RefreshMe()
                End If
            End If

        End Sub

        ''' <summary>
        ''' RTX is an icon-wide strip just left of the editor rect, which is the selected row's icon
        ''' area; a left click there opens the context menu. The point and the rect are both in the
        ''' root's screen coordinates. Selection on mouse up happens only while the parent is not
        ''' selected.
        ''' </summary>
        Public Overrides Sub OnMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)

            Dim pt As Point = Root.PointToScreen(e.Location)
            Dim RTX As Rectangle = GetEditorRect()
            Dim nIconWH As Integer = GetIconWH()
            RTX.X = RTX.Left - nIconWH
            RTX.Width = nIconWH

            If ParentContainer.Selected = False Then
                Dim pt2 As Point = PointToClient(e.Location)

                Dim nItemIndex As Integer = YToItemIndex(pt2.Y)

                If nItemIndex >= 0 Then
                    SelectedIndex = nItemIndex
                End If


                If TypeOf (ParentContainer) Is RptClass Then
                    Dim cls = CType(ParentContainer, RptClass)
                    If cls.ActiveList IsNot Me Then
                        RefreshMe()
                    End If
                End If
            End If

            If RTX.Contains(pt) AndAlso e.Button = MouseButtons.Left Then
                ManagePopupMenus(e.Location)
                Root.ActivePage.PopupContextMenu(ParentContainer, Me, e.Location)
            End If
        End Sub

        ''' <summary>
        ''' A part builds its menus through PartManagePopupMenus. The work is skipped when the menus
        ''' already belong to this shape. Otherwise the base menus are built, edit menus are shown,
        ''' save menus are hidden, and the variable menus get the two keys that
        ''' OnClickContextMenuItem handles.
        ''' </summary>
        Public Overrides Sub ManagePopupMenus(ByVal tMouseLocation As Point)
            If Not Me.HasRoot() Then
                Exit Sub
            End If

            If IsPart() Then
                PartManagePopupMenus(tMouseLocation)
                Exit Sub
            End If

            If Root.MenuManager.CurrentShape Is Me Then Exit Sub

            MyBase.ManagePopupMenus(tMouseLocation)

            Dim oMenuMgr = Root.MenuManager
            With oMenuMgr.EditMenus
                .Visible = True
            End With
            With oMenuMgr.SaveMenus
                .Visible = False
            End With

            With Root.MenuManager.VariableMenus
                .Clear()
                Dim MyRes As New MyResManager(Root.Language)

                .Add("ListProperties", MyRes.GetText("List Properties"), "table")
                .Add("NewField", MyRes.GetText("New Field"), "")

                .Visible = True
            End With


        End Sub

        ''' <summary>
        ''' The base handler runs first. "ListProperties" opens a modal dialog for the clicked shape
        ''' and disposes it afterwards; "NewField" adds an item and sets Cancel.
        ''' </summary>
        Public Overrides Sub OnClickContextMenuItem(ByVal sender As Object, ByVal e As Shapes.ReportMenus.MenuArgs)
            MyBase.OnClickContextMenuItem(sender, e)

            Select Case e.MenuItem.Name
                Case "ListProperties"
                    Dim frm As New frmTableProperties(e.Shape)
                    frm.ShowDialog()
                    frm.Dispose()
                Case "NewField"
                    NewFiled()
                    e.Cancel = True

            End Select

        End Sub

        ''' <summary>
        ''' Menus are reset first. A list inside a RptClass shows the method menus; any other parent
        ''' gets the "Primary" and "Normal" keys, which UpdateTableField compares in lower case.
        ''' </summary>
        Private Sub PartManagePopupMenus(ByVal tMouseLocation As Point)
            If Not Me.HasRoot() Then
                Exit Sub
            End If

            If Root.MenuManager.CurrentShape Is Me Then Exit Sub

            Dim oMenuMgr = Root.MenuManager
            oMenuMgr.Reset()

            If TypeOf (ParentContainer) Is RptClass Then
                oMenuMgr.MethodMenus.Visible = True

            Else
                With oMenuMgr.VariableMenus
                    .Clear()
                    .Visible = True
                    Dim MyRes As New MyResManager(Root.Language)

                    .Add("Primary", MyRes.GetText("Primary"), "")
                    .Add("Normal", MyRes.GetText("Normal"), "")
                End With

            End If
        End Sub

        ''' <summary>
        ''' The name comes from the stored item count, so 4 items give "Default5". The insert and
        ''' the editor placement run inside one root update bracket.
        ''' </summary>
        Public Sub NewFiled()
            Dim Tmp As New RptTableItem
            Tmp.Name = "Default" & (ListItems.Count + 1)

            Root.BeginUpdate()
            CreateNewItemAndEdit(Tmp)
            Root.EndUpdate()
        End Sub

        ''' <summary>
        ''' Works on the class's active list, or on ListA when no list is active, which is not
        ''' always this shape. The key is compared in lower case, and the class repaints only when
        ''' the value actually changes.
        ''' </summary>
        Private Sub UpdateClassVarMethod(ByVal menukey As String)
            If TypeOf (ParentContainer) Is RptClass Then
                Dim oCls As RptClass = ParentContainer

                Dim oList As RptListForShape = oCls.ListA

                If oCls.ActiveList Is Nothing = False Then
                    oList = oCls.ActiveList
                End If

                If oList.SelectedItem Is Nothing = False Then
                    Dim oCurr As RptClassItem = oList.SelectedItem
                    Dim nv As NetRptVarMethodType

                    Select Case LCase(menukey)
                        Case "private"
                            nv = NetRptVarMethodType.IsPrivate
                        Case "public"
                            nv = NetRptVarMethodType.IsPublic
                        Case "protected"
                            nv = NetRptVarMethodType.IsProtected
                        Case "friend"
                            nv = NetRptVarMethodType.IsFriend
                    End Select
                    If oCurr.VarMethodType <> nv Then
                        oCurr.VarMethodType = nv
                        oCls.RefreshMe()
                    End If
                End If

            End If
        End Sub

        ''' <summary>
        ''' Works on the table's Rows list. "primary" makes the selected field a primary key and any
        ''' other key makes it normal. The old value is kept in nv so the table repaints only on a
        ''' change.
        ''' </summary>
        Private Sub UpdateTableField(ByVal menukey As String)
            If TypeOf (ParentContainer) Is RptTable Then
                Dim oTbl As RptTable = ParentContainer

                Dim oList As RptListForShape = oTbl.Rows

                If oList.SelectedItem Is Nothing = False Then
                    Dim oCurr As RptTableItem = oList.SelectedItem
                    Dim nv As Byte = oCurr.FieldType

                    Select Case LCase(menukey)
                        Case "primary"
                            oCurr.FieldType = NetRptFieldType.IsKeyPrimary
                        Case Else
                            oCurr.FieldType = NetRptFieldType.IsNormal
                    End Select
                    If nv <> oCurr.FieldType Then

                        oTbl.RefreshMe()
                    End If
                End If

            End If
        End Sub

        ''' <summary>
        ''' Returns an empty rect when the selection is invalid. Otherwise it takes the selected
        ''' row's screen rect, moves past the icon plus 5, and trims 5 from the right. For example,
        ''' a row from X 100 to 300 with a 16-pixel icon gives X 121 and width 174. It then shrinks
        ''' the height by 1 and shifts the rect by (1, 1).
        ''' </summary>
        Public Overrides Function GetEditorRect() As Rectangle
            Dim r As Rectangle = Rectangle.Empty
            If IndexIsValid(m_SelectedIndex) = False Then
                Return r
            End If
            r = GetItemScreenRect(m_SelectedIndex)

            Dim tRight = r.Right

            r.X = r.X + GetIconWH() + 5
            r.Width = tRight - r.X - 5

            r.Height = r.Height - 1
            r.Offset(1, 1)

            Return r
        End Function
        ''' <summary>
        ''' Always converts through the shape and then the root to screen coordinates.
        ''' </summary>
        Public Function GetItemScreenRect(ByVal nVisibleIndex As Integer) As Rectangle
            Return Root.RectToScreen(RectToScreen(GetItemClientRect(nVisibleIndex)))
        End Function
        ''' <summary>
        ''' The root conversion applies only when drawing on screen, so printing keeps shape-level
        ''' coordinates.
        ''' </summary>
        Public Function GetItemScreenRect(ByVal e As ReportDrawArgs, ByVal nVisibleIndex As Integer) As Rectangle
            Dim r As Rectangle = RectToScreen(GetItemClientRect(nVisibleIndex))
            Return IIf(e.IsDrawingOnScreen, Root.RectToScreen(r), r)
        End Function
        ''' <summary>
        ''' The rect spans the width minus any visible scrollbar and one unzoomed row height. Its Y
        ''' comes from IndexToClientY, after the top row has been clamped to at least 0.
        ''' </summary>
        Friend Function GetItemClientRect(ByVal nVisibleIndex As Integer) As Rectangle
            If m_TopRowIndex < 0 Then m_TopRowIndex = 0
            Dim nY As Integer = IndexToClientY(nVisibleIndex)
            Dim r As New Rectangle(0, nY, Width - GetScrollWidth, m_RowHeight)
            Return r
        End Function

        ''' <summary>
        ''' Returns 0 when the scrollbar has not been created or is hidden.
        ''' </summary>
        Private Function GetScrollWidth() As Integer
            If m_VS Is Nothing Then
                Return 0
            End If
            If m_VS.Visible Then
                Return m_VS.Width
            Else
                Return 0
            End If
        End Function

        Public Function IndexIsValid() As Boolean
            Return IndexIsValid(m_SelectedIndex)
        End Function
        ''' <summary>
        ''' Checked against VisibleItems, the same list every index in this class refers to.
        ''' </summary>
        Public Function IndexIsValid(ByVal nIndex As Integer) As Boolean
            Return nIndex >= 0 AndAlso nIndex < VisibleItems.Count
        End Function

        ''' <summary>
        ''' Under a RptClass, returns a RptClassItem that is a method when the class's active list
        ''' is ListB and a variable otherwise. Under a RptTable, returns a RptTableItem. A part
        ''' under any other parent, or a shape with no parent, gets Nothing. A list that is not a
        ''' part gets a RptTableItem.
        ''' </summary>
        Friend Function CreateListItem(ByVal sItemName As String) As RptListItemBase
            If HasParent() Then
                If IsPart() Then
                    If TypeOf (ParentContainer) Is RptClass Then
                        Dim newItem As New RptClassItem
                        newItem.Name = sItemName
                        Dim oParent As RptClass = ParentContainer
                        If oParent.ActiveList Is oParent.ListB Then
                            newItem.VarOrMethod = NetRptVarOrMethod.IsMethold
                        Else
                            newItem.VarOrMethod = NetRptVarOrMethod.IsVar
                        End If

                        Return newItem
                    ElseIf TypeOf (ParentContainer) Is RptTable Then
                        Dim newItem As New RptTableItem
                        newItem.Name = sItemName

                        Return newItem
                    End If
                Else
                    Dim NewItem As New RptTableItem
                    NewItem.Name = sItemName
                    Return NewItem
                End If
            End If

            Return Nothing
        End Function

        ''' <summary>
        ''' Up and Down are always consumed by returning True. Up clamps at 0 and scrolls back when
        ''' the selection rises above the scrollbar value. Down clamps at Count-1 and scrolls one
        ''' row when the selection passes the last fully drawn row. Reading VS creates the scrollbar
        ''' if it does not exist yet.
        ''' </summary>
        Public Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
            Select Case keyData
                Case Keys.Up
                    Dim index As Integer = SelectedIndex - 1
                    If index < 0 Then index = 0
                    SelectedIndex = index
                    If VS.Visible Then
                        If VS.Value > index Then
                            VS.Value = index
                        End If
                    End If
                    Return True
                Case Keys.Down
                    Dim index As Integer = SelectedIndex + 1
                    If index > VisibleItems.Count - 1 Then index = VisibleItems.Count - 1
                    SelectedIndex = index
                    If VS.Visible Then
                        If index > m_BottomIndex Then
                            VS.Value = VS.Value + 1
                        End If
                    End If
                    Return True

            End Select

            Return False
        End Function

        ''' <summary>
        ''' With a valid item index, the connector attaches at that row's vertical centre measured
        ''' from the parent's Y. For example, parent Y 100, top row 0, row height 18 and index 2
        ''' give 100 + 36 + 9 = 145. Otherwise CalcTouchPoint chooses the point on the whole rect.
        ''' </summary>
        Public Overrides Function GetTouchPoint(ByVal eConnArgs As RptTouchPointArgs) As Drawing.Point
            Dim rtnPoint As Point
            Dim rect As Rectangle = GetClientRect()


            Dim oParentCtlLocation = ParentContainer.Location
            rect.X = oParentCtlLocation.X + Left
            If IndexIsValid(eConnArgs.ConnItemIndex) Then
                Dim rtnZP As New Point
                rtnZP.Y = oParentCtlLocation.Y + IndexToClientY(eConnArgs.ConnItemIndex) + CDbl(m_RowHeight / 2)

                With eConnArgs.ConnLine
                    Dim nLineCenter As Integer = rect.Left + CDbl(rect.Width / 2)

                    ' At the line's start end, the right edge is used when the other end (X2) lies
                    ' right of the rect's left edge. At the finish end, the left edge is used when
                    ' X1 lies left of it.
                    If eConnArgs.IsStartOrEnd Then
                        If eConnArgs.ConnLine.X2 > rect.Left Then
                            rtnZP.X = rect.Right
                        Else
                            rtnZP.X = rect.Left
                        End If
                    Else
                        If eConnArgs.ConnLine.X1 < rect.Left Then
                            rtnZP.X = rect.Left
                        Else
                            rtnZP.X = rect.Right
                        End If
                    End If

                    Return rtnZP
                End With

            End If

            rtnPoint = CalcTouchPoint(rect, eConnArgs)

            Return rtnPoint
        End Function

        ''' <summary>
        ''' Returns 0 for a zero divisor, so a zero row height never produces an infinite quotient
        ''' for Int to convert.
        ''' </summary>
        Private Function SafeDiv(ByVal A As Double, ByVal B As Double) As Double
            If B = 0 Then
                Return 0
            End If
            Return A / B
        End Function

        ''' <summary>
        ''' With AutoSize, the height is set to fit every row, and any scrollbar is hidden with the
        ''' top reset. Otherwise the code counts the whole rows that fit inside the 1-pixel borders.
        ''' For example, Height 60 and row height 18 give Int(58/18) = 3 rows.
        ''' </summary>
        Protected Overrides Sub OnBeforePaint(ByVal sender As Object, ByVal e As ReportDrawArgs)
            BeginUpdate()
            If AutoSize Then
                Height = CalcHeightForAutoSize(e)
                If m_VS Is Nothing = False Then
                    VS.Visible = False
                End If
                m_TopRowIndex = 0

                m_VisibleItems = ListItems.GetVisibleItems()
            Else
                m_RowHeight = CalcRowHeight(e)

                Dim lItemsHeight As Integer = (Height - 2)

                ' Fit as many whole rows in to view as we can
                Dim nVisibleRows As Integer = Int(SafeDiv(lItemsHeight, m_RowHeight))

                m_VisibleItems = ListItems.GetVisibleItems()

                'Set up the scrollbar
                If m_TopRowIndex < 0 Then
                    m_TopRowIndex = 0
                End If

                ' A scrollbar is needed only when there are more visible items than whole rows
                ' that fit. It sits at the right edge and is one row height minus 2 pixels wide.
                If m_VisibleItems.Count > nVisibleRows Then
                    'we need the scrollbar

                    Dim VSSide As Integer = m_RowHeight - 2
                    Dim rt As New Rectangle((Width - VSSide), 1, VSSide, m_ClientRect.Height - 2)
                    VS.F_SetClientRect(rt)

                    ' One page of scrolling is one row less than the rows that fit. The scrollbar
                    ' value is copied from the top row only when it first appears, so an existing
                    ' scroll position survives repaints.
                    m_VS.LargeChange = nVisibleRows - 1
                    m_VS.Maximum = ListItems.UBound
                    If m_VS.Visible = False Then
                        m_VS.Value = m_TopRowIndex
                        m_VS.Visible = True
                    End If
                Else
                    'we don't
                    VS.Visible = False
                    ' With every row fitting, the list always starts from the first item.
                    m_TopRowIndex = 0
                End If
            End If

            ' EndUpdate(False) closes the bracket opened at the start, so scrollbar changes made
            ' here do not repaint on their own.
            EndUpdate(False)
        End Sub


    End Class


End Namespace
