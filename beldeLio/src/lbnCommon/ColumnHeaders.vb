' Draws and manages the grid's column header strip. It works out each header's caption (a 1-based
' number, a letter sequence or the stored column text), builds the header's style, and paints
' captions, header images and a sort arrow across the frozen, scrollable and right-frozen columns.
' Mouse handlers turn presses, releases and double-clicks into current-cell changes, header-click
' events, context menus and grid sorts. Height is either an explicit value or a default that
' follows the grid's default row height, and a caption can be split into lines at the wordwrap
' separator. Sort state is recorded by SetSort and read back by DrawOne.
Imports beldeLio.elriRel
Imports beldeLio.lbnCommon
Imports beldeLio.Enums

Namespace lbnCommon
    Public Class ColumnHeaders
        Inherits HeaderBase
        Implements IColumnHeaders
        Implements beldeLio.elriRel.IDraw


#Region " private fields"
        ''' <summary>
        ''' Column metadata taken from the grid at construction; F_CalcRowHeight loops over it and
        ''' GetDrawingStyle reads column properties from it.
        ''' </summary>
        Private m_ColumnsInfo As ColumnInfoCollection

        ''' <summary>
        ''' Starts as ColumnIndex, so headers show 1, 2, 3 … until the caption type is changed.
        ''' </summary>
        Private m_CaptionType As ColumnCaptionType = ColumnCaptionType.ColumnIndex

        ''' <summary>
        ''' Explicit header height; 0 means unset, and GetHeight then falls back to m_DefaultHeight.
        ''' </summary>
        Private m_Height As Integer = 0

        ''' <summary>
        ''' Fallback height, overwritten whenever the grid raises DefaultRowHeightChanged.
        ''' </summary>
        Private m_DefaultHeight As Integer = 23

        ''' <summary>
        ''' -1 with mode None means no sorted column; DrawOne draws the arrow only on this index and
        ''' only when the mode is not None.
        ''' </summary>
        Private m_SortedColumnINdex As Integer = -1 'sort data
        Private m_SortMode As NetGridSortMode = NetGridSortMode.None 'sort data
        Private m_SortType As NetGridSortType = NetGridSortType.SortNone

        ''' <summary>
        ''' Separator that splits a caption into lines for F_CalcRowHeight, MeasureWidth and
        ''' DrawCellText.
        ''' </summary>
        Private m_WordwrapChars As String = "="
        Private m_SyncStyleWithColumns As Boolean = False

        ''' <summary>
        ''' Single wrapper reused by Item for every column.
        ''' </summary>
        Private m_ColumnHeader As ExportedColumnHeader

        ''' <summary>
        ''' Column pressed in CellMouseDown; CellMouseUp puts it back to -1.
        ''' </summary>
        Private m_ClickedColumnIndex As Integer = -1

        ''' <summary>
        ''' Shared by all instances and loaded once from the resources.
        ''' </summary>
        Public Shared ReadOnly SortUpIcon As Icon = My.Resources.ResIcons.SortUp
        Public Shared ReadOnly SortDownIcon As Icon = My.Resources.ResIcons.SortDown
#End Region

        Protected Sub OnDefaultRowHeightChanged(ByVal sender As Object, ByVal e As CRowHeightChangeArgs)
            m_DefaultHeight = e.NewRowHeight
        End Sub

        Sub New(ByVal p_grid As NetGrid)
            MyBase.New(p_grid)
            m_ColumnsInfo = p_grid.ColumnsInfo
            ' Keeps m_DefaultHeight in step with the grid's default row height. A value set
            ' through DefaultHeight therefore lasts only until the next such event.
            AddHandler p_grid.DefaultRowHeightChanged, New NetGrid.DefaultRowHeightChangedEventHandler(AddressOf OnDefaultRowHeightChanged)
        End Sub

        ''' <summary>
        ''' Returns Nothing when the column's F_ColumnID is not above zero, so callers get no header
        ''' settings for that column.
        ''' </summary>
        Friend ReadOnly Property InnerHeaderProperties(ByVal nColumnIndex As Integer) As GridPropertyCollection
            Get
                If m_Grid.ColumnsInfo.F_ColumnID(nColumnIndex) > 0 Then
                    Return m_Grid.ColumnsInfo.SetIn_Item(nColumnIndex).InnerHeaderProperties
                End If
                Return Nothing
            End Get
        End Property

#Region "Sort data"
        Friend ReadOnly Property SortMode() As NetGridSortMode
            Get
                Return m_SortMode
            End Get
        End Property
        Friend ReadOnly Property SortType() As NetGridSortType
            Get
                Return m_SortType
            End Get
        End Property
        Friend ReadOnly Property SortedColumnIndex() As Integer
            Get
                Return m_SortedColumnINdex
            End Get
        End Property

        ''' <summary>
        ''' Records the state and repaints so DrawOne shows the arrow; the rows themselves are not
        ''' reordered here.
        ''' </summary>
        Friend Sub SetSort(ByVal nColumnIndex As Integer, _
                ByVal eSortMode As NetGridSortMode, ByVal eSortType As NetGridSortType)
            m_SortMode = eSortMode
            m_SortedColumnINdex = nColumnIndex
            m_SortType = eSortType
            RefreshMe()
        End Sub

#End Region ' Sort data

        ''' <summary>
        ''' Counts lines as the largest number of separator-split pieces in any caption, then
        ''' derives m_Height from a fixed 23-pixel line: 2 lines give 46, 3 lines also give 46, and
        ''' 4 lines give 69. With one line m_Height keeps its current value, and nothing is
        ''' repainted.
        ''' </summary>
        Friend Sub F_CalcRowHeight()
            If Len(m_WordwrapChars) > 0 Then
                Dim i, s As String
                Dim sa() As String
                Dim j As Integer
                Dim nRows As Integer = 1

                For j = 0 To m_ColumnsInfo.Count - 1
                    s = Text(j)
                    If InStr(s, m_WordwrapChars, CompareMethod.Text) > 0 Then
                        sa = Split(s, m_WordwrapChars)
                        If nRows < UBound(sa) + 1 Then
                            nRows = UBound(sa) + 1
                        End If
                    End If
                Next

                If nRows = 1 Then
                Else
                    m_Height = 23 * IIf(nRows > 2, nRows - 1, nRows)
                End If
            Else
            End If

        End Sub

        ''' <summary>
        ''' Header height divided by the grid zoom and converted back to Integer on return; 0 while
        ''' the header is hidden.
        ''' </summary>
        Friend Function GetHeightZoomed() As Integer
            Return (GetHeight() / m_Grid.Zoom)
        End Function


        ''' <summary>
        ''' Copies the header's own properties and, if syncing is on, merges in the column's
        ''' properties. A non-empty result is applied to a fresh copy of the base default style.
        ''' </summary>
        Private Function GetDrawingStyle(ByVal ColumnIndex As Integer) As beldeLio.elriRel.Style

            Dim ColumnStyle As beldeLio.elriRel.Style
            Dim props As New GridPropertyCollection(Me.InnerHeaderProperties(ColumnIndex))

            If m_SyncStyleWithColumns Then
                props.Union(m_ColumnsInfo.InnerProperties(ColumnIndex))
            End If


            If props IsNot Nothing AndAlso props.Count > 0 Then
                ColumnStyle = New beldeLio.elriRel.Style(MyBase.DefaultStyle)
                props.UpdateStyle(ColumnStyle)
            Else
                ' The base DefaultStyle object itself is returned, not a copy, so callers must not
                ' change it.
                ColumnStyle = DefaultStyle
            End If

            Return ColumnStyle
        End Function

        ''' <summary>
        ''' Paints one header cell into e.ClipRect for e.ColumnIndex: border first, then the
        ''' optional sort arrow, the optional header image and the caption text.
        ''' </summary>
        Friend Sub DrawOne(ByVal e As DrawArgs)
            Dim oDrawingStyle As beldeLio.elriRel.Style = GetDrawingStyle(e.ColumnIndex)

            DrawBorder(e)

            'draw image
            Dim oc As ExportedColumn = m_Grid.Columns(e.ColumnIndex)
            Dim img As Image = m_Grid.F_GetImage(oc.ColumnIndex, oc.HeaderImage)

            Dim sCellText As String = Text(e.ColumnIndex)

            Dim clipRect As Rectangle = e.ClipRect

            ' An 18-pixel strip at the right edge holds the arrow: up for Ascending and down for
            ' any other non-None mode. The text area then shrinks by 18.
            If e.ColumnIndex = m_SortedColumnINdex AndAlso _
                m_SortMode <> NetGridSortMode.None Then
                Dim img2 As Icon = Nothing
                If m_SortMode = NetGridSortMode.Ascending Then
                    img2 = SortUpIcon
                Else
                    img2 = SortDownIcon
                End If
                If Not img2 Is Nothing Then
                    Dim rc As New Rectangle(e.ClipRect.Right - 18, e.ClipRect.Top, 18, e.ClipRect.Height)
                    e.ExGraphics.DrawIcon(img2, rc, True)
                    clipRect.Width = clipRect.Width - rc.Width
                End If
            End If

            Dim textRectangle As Rectangle
            With e.ExGraphics
                ' An empty caption lets the image fill the cell. Otherwise the image goes into the
                ' w-wide gap that F_HeaderTextRect leaves: after the text when the text starts at
                ' the cell's left edge (right alignment), else at the cell's left edge.
                If Not img Is Nothing Then
                    textRectangle = F_HeaderTextRect(clipRect, oc, oDrawingStyle)

                    Dim w As Integer = Grid.F_CellImageWH()
                    Dim r As Rectangle
                    If Len(sCellText) < 1 Then
                        r = clipRect
                    Else
                        If clipRect.Left = textRectangle.Left Then
                            r = New Rectangle(textRectangle.Right, textRectangle.Top, w, textRectangle.Height)
                        Else
                            r = New Rectangle(clipRect.Left, textRectangle.Top, w, textRectangle.Height)
                        End If
                    End If

                    e.ExGraphics.DrawImage(img, r, True)
                Else
                    textRectangle = clipRect
                End If

                .DrawCellText(sCellText, oDrawingStyle, textRectangle, m_WordwrapChars)
            End With

        End Sub


        ''' <summary>
        ''' Reserves an image-sized gap of w pixels, taken from F_CellImageWH, on one side. Example:
        ''' a cell at X=100, width 80 with w=16 gives text at X=116, width 64, for left or centre
        ''' alignment, and text at X=100, width 64 for right alignment.
        ''' </summary>
        Friend Function F_HeaderTextRect(ByVal CellClipRect As Rectangle, ByVal oColumn As ExportedColumn, _
                                            ByVal oDrawingStyle As beldeLio.elriRel.Style) As Rectangle
            Dim x As Integer = CellClipRect.Left
            Dim y As Integer = CellClipRect.Top
            Dim w As Integer = CellClipRect.Height

            w = m_Grid.F_CellImageWH()

            If oDrawingStyle.Alignment.Horizontal = Enums.HorizontalAlignment.Right Then
            Else
                x = x + w
            End If
            Dim rect As New Rectangle(x, y, CellClipRect.Width - w, CellClipRect.Height)

            Return rect
        End Function

        Friend Sub DrawFocus(ByVal e As beldeLio.elriRel.DrawArgs) Implements beldeLio.elriRel.IDraw.DrawFocus

        End Sub


        ''' <summary>
        ''' Lays the header cells out left to right in three passes, reusing and advancing
        ''' e.ClipRect. Hidden columns are skipped without moving X.
        ''' </summary>
        Friend Sub Draw(ByVal e As DrawArgs) Implements beldeLio.elriRel.IDraw.Draw
            Dim ColumnWidth As Integer
            Dim cis As ColumnInfoCollection = MyBase.Grid.ColumnsInfo
            ColumnWidth = 0
            Try
                e.ExGraphics.SetClip(e.Area.ClipRect)

                Dim rect As Rectangle = e.Area.ClipRect
                ' Takes one pixel off the height so the cells stop above the area's bottom edge.
                rect.Height = rect.Height - 1

                Dim col As Integer = cis.LeftColumnIndex
                Dim ColumnIndex As Integer
                If cis.Count > 0 Then
                    With e
                        'draw frozen and no-scrollable columns' cells
                        For ColumnIndex = 0 To cis.FrozenCount - 1
                            If ColumnIndex = 0 Then
                                .ClipRect.X = rect.Left
                                .ClipRect.Y = rect.Top
                                .ClipRect.Height = rect.Height
                            End If
                            If cis.GetVisible(ColumnIndex) Then
                                ColumnWidth = cis.GetColumnDisplayWidth(ColumnIndex)
                                .ClipRect.Width = ColumnWidth
                                e.ColumnIndex = ColumnIndex

                                DrawOne(e)

                                .ClipRect.X = .ClipRect.X + ColumnWidth
                            End If
                        Next
                        'draw scrollable columns' cells
                        For ColumnIndex = col To cis.RightColumnIndex
                            If ColumnIndex = col Then
                                .ClipRect.X = cis.CalcColumnLeft(ColumnIndex, e.Area)
                                .ClipRect.Y = rect.Y
                                .ClipRect.Height = rect.Height
                            End If
                            If cis.GetVisible(ColumnIndex) Then
                                ColumnWidth = cis.GetColumnDisplayWidth(ColumnIndex)
                                .ClipRect.Width = ColumnWidth
                                e.ColumnIndex = ColumnIndex
                                DrawOne(e)
                                .ClipRect.X = .ClipRect.X + ColumnWidth
                            End If
                        Next

                        'draw right frozen columns
                        If cis.RightFrozenCount > 0 Then
                            col = cis.RightFrozenStartIndex
                            For ColumnIndex = col To cis.UBound()
                                If ColumnIndex = col Then
                                    .ClipRect.X = cis.CalcColumnLeft(ColumnIndex, e.Area) - 1
                                    .ClipRect.Y = rect.Y
                                    .ClipRect.Height = rect.Height
                                End If

                                If cis.GetVisible(ColumnIndex) Then
                                    ColumnWidth = cis.GetColumnDisplayWidth(ColumnIndex)
                                    .ClipRect.Width = ColumnWidth
                                    e.ColumnIndex = ColumnIndex
                                    DrawOne(e)
                                    .ClipRect.X = .ClipRect.X + ColumnWidth
                                End If
                            Next
                        End If
                    End With
                End If

            Catch ex As Exception
                ' Any failure while painting is shown as text in the header area instead of
                ' propagating.
                e.ExGraphics.DrawCellText("Error in ColumnHeaders.Draw: " & ex.Message, MyBase.DefaultStyle, e.Area.ClipRect, "")
            Finally
                ' Undoes the SetClip above, including after an error.
                e.ExGraphics.RestoreClip()
            End Try
        End Sub

        Friend Function GetHeaderRect(ByVal ColumnIndex As Integer) As Rectangle

            Return m_Grid.F_ColumnHeaderRect(ColumnIndex)

        End Function

        ''' <summary>
        ''' Maps 1 to A through 26 to Z.
        ''' </summary>
        Public Shared Function IndexToChar(ByVal nInt As Integer) As Char
            If nInt <= 26 Then
                Return Chr(Asc("A") + nInt - 1)
            End If
        End Function

        ''' <summary>
        ''' Turns a 0-based index into a letter sequence. The last letter comes from nIndex Mod 26,
        ''' and each higher place adds a letter only when its digit is above zero. Examples: 0 gives
        ''' A, 25 gives Z, 26 gives AA, 27 gives AB, 52 gives BA.
        ''' </summary>
        Public Shared Function IndexToChars(ByVal nIndex As Integer) As String
            Const cn_MaxBase As Integer = 26 'A .. Z

            Dim indexPow As Integer = Int(nIndex / cn_MaxBase)
            Dim indexPowStart As Integer
            indexPowStart = nIndex Mod cn_MaxBase
            Dim sChars As String = IndexToChar(indexPowStart + 1)

            Do While indexPow > 0
                indexPowStart = indexPow Mod cn_MaxBase
                If indexPowStart > 0 Then
                    sChars = IndexToChar(indexPowStart) & sChars
                End If
                indexPow = Int(indexPow / cn_MaxBase)
            Loop

            Return sChars
        End Function

        ''' <summary>
        ''' Zero-based letter value: A gives 0, B gives 1.
        ''' </summary>
        Public Shared Function CharToIndex(ByVal sChar As Char) As Integer
            Return Asc(sChar) - Asc("A")
        End Function


        ''' <summary>
        ''' Reads the string as base-26 digits with A as 0, most significant first: BC gives 1*26 +
        ''' 2 = 28.
        ''' </summary>
        Public Shared Function CharsToIndex(ByVal sChars As String) As Integer
            Dim n, i As Integer
            Dim c As Char
            n = 0
            i = Len(sChars)
            For nIndex As Integer = 1 To i
                c = Mid(sChars, nIndex, 1)
                n = n + CharToIndex(c) * (26 ^ (i - nIndex))
            Next

            Return n

        End Function

        ''' <summary>
        ''' Double-clicking the sorted column cycles its mode: None becomes Ascending, Ascending
        ''' becomes Descending, and any other mode becomes Ascending. Double-clicking another column
        ''' sorts it with the Default mode. The grid's sort state is read here, not this class's
        ''' fields.
        ''' </summary>
        Friend Sub CellMouseDoubleClick(ByVal ColumnIndex As Integer, ByVal e As System.Windows.Forms.MouseEventArgs)
            If m_Grid.AllowUserToSortRows AndAlso m_Grid.ColumnIsValid(ColumnIndex) Then
                Dim sortedColumnIndex As Integer = m_Grid.SortedColumnIndex
                Dim sortMode As NetGridSortMode = m_Grid.SortMode



                If ColumnIndex = sortedColumnIndex Then
                    'change sortmode
                    If sortMode = NetGridSortMode.None Then
                        sortMode = NetGridSortMode.Ascending
                    ElseIf sortMode = NetGridSortMode.Ascending Then
                        sortMode = NetGridSortMode.Descending
                    Else
                        sortMode = NetGridSortMode.Ascending
                    End If
                    m_Grid.Sort(ColumnIndex, sortMode)
                Else
                    m_Grid.Sort(ColumnIndex, NetGridSortMode.Default)
                End If

            End If
        End Sub

        ''' <summary>
        ''' Shows the column's error message as a tooltip while the pointer is over a header that
        ''' has a column error; otherwise hides the tooltip.
        ''' </summary>
        Friend Sub CellMouseMove(ByVal ColumnIndex As Integer, ByVal e As MouseEventArgs)

            Dim bShowed As Boolean = False
            If m_Grid.ColumnsInfo.ColumnIsValid(ColumnIndex) AndAlso m_Grid.CellErrors.HasColumnError(ColumnIndex) Then
                Dim rc As Rectangle = m_Grid.F_ColumnHeaderRect(ColumnIndex)
                m_Grid.ShowMyToolTip(ColumnIndex, -1, e.Location, m_Grid.CellErrors.ColumnError(ColumnIndex).Messsage, "Error")
                bShowed = True
            End If

            If Not bShowed Then
                m_Grid.HideMyToolTip()
            End If
        End Sub


        ''' <summary>
        ''' Moves the current cell to the current row in the pressed column unless that column is
        ''' already current. The header is marked as pressed and repainted only if that move is
        ''' allowed and the point lies inside the header rectangle.
        ''' </summary>
        Friend Sub CellMouseDown(ByVal ColumnIndex As Integer, ByVal e As System.Windows.Forms.MouseEventArgs)
            Dim br As Boolean

            If Not m_Grid.ColumnsInfo.ColumnIsValid(ColumnIndex) Then
                Exit Sub
            End If

            'make sure that active cell changed - set new current cell for grid
            br = False
            Dim oCell As ExportedCell
            If ColumnIndex = m_Grid.CurrentColumnIndex Then
                oCell = m_Grid.CurrentCell
                br = True
            Else
                oCell = New ExportedCell(m_Grid, m_Grid.CurrentRowIndex, ColumnIndex)
            End If

            If (br OrElse m_Grid.F_TryChangeCellAndContinue(oCell)) Then
                Dim rc As Rectangle = m_Grid.F_ColumnHeaderRect(ColumnIndex)
                If rc.Contains(e.Location) Then
                    m_ClickedColumnIndex = ColumnIndex
                    Me.RefreshMe()

                End If
            End If
        End Sub

        ''' <summary>
        ''' A right-button release opens the top-header context menu when it has items. Every
        ''' release clears the pressed column, and a left-button release inside the header rectangle
        ''' raises the grid's column-header click.
        ''' </summary>
        Friend Sub CellMouseUp(ByVal ColumnIndex As Integer, ByVal e As System.Windows.Forms.MouseEventArgs)

            If e.Button = Windows.Forms.MouseButtons.Right Then
                Dim H As System.Windows.Forms.ContextMenuStrip = m_Grid.MenuManager.GetAreaPopupMenusStrip(m_Grid.AreaManager.TopHeaderArea)
                If Not H Is Nothing Then

                    If H.Items.Count > 0 Then
                        H.Show(m_Grid, e.Location)
                    End If

                End If
            End If

            m_ClickedColumnIndex = -1
            Dim rc As Rectangle = m_Grid.F_ColumnHeaderRect(ColumnIndex)

            If rc.Contains(e.Location) Then


                If e.Button = Windows.Forms.MouseButtons.Left Then

                    Dim eArgs As New ColumnAfterArgs(ColumnIndex)

                    m_Grid.OnColumnHeaderClick(eArgs)

                End If
            End If
        End Sub


#Region " Public Property interface"


        ''' <summary>
        ''' When on, GetDrawingStyle merges each column's own properties into its header style; the
        ''' setter repaints only on an actual change.
        ''' </summary>
        Public Overloads Property SyncStyleWithColumns() As Boolean Implements IColumnHeaders.SyncStyleWithColumns
            Get
                Return m_SyncStyleWithColumns
            End Get
            Set(ByVal Value As Boolean)
                If Value <> m_SyncStyleWithColumns Then
                    m_SyncStyleWithColumns = Value
                    RefreshMe()
                End If
            End Set
        End Property

        ''' <summary>
        ''' Repaints on change, but m_Height is not recalculated until F_CalcRowHeight runs.
        ''' </summary>
        Public Property WordwrapChars() As String Implements IColumnHeaders.WordwrapChars
            Get
                Return m_WordwrapChars
            End Get
            Set(ByVal Value As String)
                If Value <> m_WordwrapChars Then
                    m_WordwrapChars = Value
                    RefreshMe()
                End If
            End Set
        End Property

        Public ReadOnly Property Count() As Integer Implements IColumnHeaders.Count
            Get
                Return m_Grid.ColumnsInfo.Count
            End Get
        End Property

        ''' <summary>
        ''' Each call rebinds the same wrapper to the requested column, so a reference obtained
        ''' earlier follows the most recent index.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal ColumnIndex As Integer) As ExportedColumnHeader Implements IColumnHeaders.Item
            Get
                If m_ColumnHeader Is Nothing Then
                    m_ColumnHeader = New ExportedColumnHeader(m_Grid, ColumnIndex)
                Else
                    m_ColumnHeader.F_SetColumn(ColumnIndex)
                End If
                Return m_ColumnHeader
            End Get

        End Property


        ''' <summary>
        ''' 0 while hidden; otherwise the explicit height when positive, else the default height.
        ''' </summary>
        Public Function GetHeight() As Integer Implements IColumnHeaders.GetHeight
            If m_Visible Then
                If m_Height > 0 Then
                    Return m_Height
                Else
                    Return m_DefaultHeight
                End If

            End If
            Return 0
        End Function
        ''' <summary>
        ''' Returns the raw explicit value, which can be 0 while GetHeight reports the default.
        ''' </summary>
        Public Overloads Property Height() As Integer Implements IColumnHeaders.Height
            Get
                Return m_Height
            End Get
            Set(ByVal Value As Integer)
                If m_Height = Value Then Exit Property
                m_Height = Value
                RefreshMe()
            End Set
        End Property

        Public Property DefaultHeight() As Integer Implements IColumnHeaders.DefaultHeight
            Get
                Return m_DefaultHeight
            End Get
            Set(ByVal Value As Integer)
                If Value = m_DefaultHeight Then
                    Exit Property
                End If

                m_DefaultHeight = Value
                RefreshMe()
            End Set
        End Property


        ''' <summary>
        ''' ColumnIndex captions are the 1-based number, so column 0 shows "1". ColumnLetter
        ''' captions come from IndexToChars, and every other type reads the stored column text.
        ''' </summary>
        Public Property Text(ByVal nColumnIndex As Integer) As String
            Get
                Select Case m_CaptionType
                    Case ColumnCaptionType.ColumnIndex
                        Return nColumnIndex + 1
                    Case ColumnCaptionType.ColumnLetter
                        Return IndexToChars(nColumnIndex)
                    Case ColumnCaptionType.Data
                        Return m_Grid.ColumnsInfo.GetText(nColumnIndex)

                    Case Else
                        Return m_Grid.ColumnsInfo.GetText(nColumnIndex)
                End Select
            End Get
            Set(ByVal Value As String)
                ' Always writes the stored column text, which is displayed only when the caption
                ' type reads it.
                m_Grid.ColumnsInfo.SetIn_Item(nColumnIndex).Text = Value
            End Set
        End Property

        Public Property CaptionType() As ColumnCaptionType Implements IColumnHeaders.CaptionType
            Get
                Return m_CaptionType
            End Get
            Set(ByVal Value As ColumnCaptionType)
                If Value <> m_CaptionType Then
                    m_CaptionType = Value
                    If Not m_Grid Is Nothing Then
                        ' Refreshes the whole grid rather than only the header.
                        m_Grid.RefreshMe()
                    End If
                End If
            End Set
        End Property


        Public ReadOnly Property HeaderProperties(ByVal nColumnIndex As Integer) As GridPropertyCollection
            Get
                Return m_Grid.ColumnsInfo.SetIn_Item(nColumnIndex).HeaderProperties
            End Get
        End Property


        ''' <summary>
        ''' Getter joins the displayed captions with "|", so it reflects the current caption type.
        ''' Setter assigns the pieces in order: extra pieces beyond Count are dropped, and columns
        ''' past the last piece keep their text. "Name|Age" sets columns 0 and 1.
        ''' </summary>
        Public Overloads Property FormatString() As String Implements IColumnHeaders.FormatString
            Get
                Dim sColumnHeaders As String = ""
                Dim i As Integer
                For i = 0 To Count - 1
                    If i = 0 Then
                        sColumnHeaders = Text(i)
                    Else
                        sColumnHeaders = sColumnHeaders & "|" & Text(i)
                    End If
                Next
                Return sColumnHeaders
            End Get
            Set(ByVal Value As String)
                Dim sColumnHeaders() As String = Split(Value, "|")
                Dim n As Integer
                n = sColumnHeaders.GetUpperBound(0)
                If n > Count - 1 Then
                    n = Count - 1
                End If
                ' Drawing is paused so each assignment does not repaint; a single refresh follows.
                m_grid.PauseDrawing()
                Dim i As Integer
                For i = 0 To n
                    Text(i) = sColumnHeaders(i)
                Next
                m_grid.ResumeDrawing()
                RefreshMe()
            End Set
        End Property

        ''' <summary>
        ''' Returns the widest line of the caption, split at the wordwrap separator, measured with
        ''' the font of cell (0, 0). "First=Name" measures "First" and "Name" separately.
        ''' </summary>
        Public Function MeasureWidth(ByVal ColumnIndex As Integer) As Integer

            Dim f As System.Drawing.Font = m_Grid.F_GetFont(0, 0)
            Dim s() As String = Split(Item(ColumnIndex).Text, WordwrapChars)
            Dim nDefColWidth As Integer = 0
            Dim i As Integer

            For i = 0 To s.GetUpperBound(0)
                Dim sz As Size = Grid.MeasureText.GetStringSize(s(i), f)
                If nDefColWidth < sz.Width Then
                    nDefColWidth = sz.Width
                End If
            Next

            Return nDefColWidth
        End Function


        ''' <summary>
        ''' Resets only the sort state; no repaint follows.
        ''' </summary>
        Public Sub Clear()

            m_SortedColumnINdex = -1
            m_SortMode = NetGridSortMode.None
            m_SortType = NetGridSortType.SortNone

        End Sub


        Public Overloads Property Visible() As Boolean Implements IColumnHeaders.Visible
            Get
                Return m_Visible
            End Get
            Set(ByVal Value As Boolean)
                InnerVisible = Value
            End Set
        End Property

        Public ReadOnly Property DefaultCellStyle() As elriRel.Style Implements IColumnHeaders.DefaultCellStyle
            Get
                Return MyBase.DefaultStyle
            End Get
        End Property
#End Region

    End Class
End Namespace
