' Draws a band across the grid's body area column by column, following the grid's column layout.
' Frozen columns come first, from the area's left edge, and then the scrolled range from
' LeftColumnIndex to RightColumnIndex. For each visible column, Draw sets the clip rectangle and
' column index on the shared DrawArgs and calls DrawOne. DrawOne draws the border, the column's
' header image and empty text in the default style. The band's height falls back to the column
' header height when unset and is zero while hidden, and the IDraw interface reaches the drawing
' code through forwarding methods.
Namespace lbnCommon

    Public Class GridFreeBodyAreaDrawer
        Inherits HeaderBase
        Implements elriRel.IDraw


        'Used to draw stuff in body area
        '  - empty rows (with empty text)
        '  - child band cap
        Protected m_Height As Integer = 0
        '-------------------------------------------------------------------------------
        Public Sub New(ByVal p_grid As NetGrid)
            MyBase.new(p_grid)

            ' Starts from the grid's default cell style but removes the interior pattern, so no
            ' background pattern is painted.
            Me.DefaultStyle.CopyFrom(p_grid.DefaultCellStyle)
            Me.DefaultStyle.Interior.Pattern = elriRel.Interior.PatternStyle.None
        End Sub
        '-----------------------------------------------------------------------
        Public Property Height() As Integer
            Get
                Return m_Height
            End Get
            Set(ByVal Value As Integer)
                ' Setting the same height again skips RefreshMe, so only real changes cause a
                ' redraw.
                If m_Height = Value Then Exit Property
                m_Height = Value
                RefreshMe()
            End Set
        End Property
        '-----------------------------------------------------------------------
        Public Function GetHeight() As Integer
            ' A hidden band reports 0; a stored height of zero or less means the column header
            ' default, so m_Height 0 gives ColumnHeaders.DefaultHeight.
            If Not m_Visible Then Return 0
            If m_Height <= 0 Then
                Return Me.m_Grid.ColumnHeaders.DefaultHeight
            Else
                Return m_Height
            End If
        End Function
        '-----------------------------------------------------------------------
        Friend Function GetHeightZoomed() As Integer
            ' Divides by the grid's zoom and rounds with CInt, so height 20 at zoom 2 gives 10.
            Return CInt(Me.GetHeight / MyBase.m_Grid.Zoom)
        End Function
        '-----------------------------------------------------------------------
        Private Function GetDrawingStyle(ByVal ColumnIndex As Integer) As elriRel.Style
            ' Every column gets the same DefaultStyle; the column index is not used.
            Return Me.DefaultStyle
        End Function
        '-----------------------------------------------------------------------
        Friend Sub DrawOne(ByVal e As elriRel.DrawArgs)
            ' Relies on Draw having set e.ClipRect and e.ColumnIndex for the column being drawn.
            Dim oDrawingStyle As elriRel.Style = Me.GetDrawingStyle(e.ColumnIndex)

            DrawBorder(e)
            Dim oColumn = m_Grid.Columns.Item(e.ColumnIndex)
            Dim oImage = m_Grid.F_GetImage(oColumn.ColumnIndex, oColumn.HeaderImage)
            Dim ClipTextRect As Rectangle
            Dim strTextToDraw As String = ""
            Dim rectClip = e.ClipRect
            With e.ExGraphics

                Dim rImage As Rectangle
                Dim lImageSize As Integer
                If Not oImage Is Nothing Then
                    ClipTextRect = Me.F_HeaderTextRect(rectClip, oColumn, oDrawingStyle)

                    lImageSize = Me.Grid.F_CellImageWH()
                    ' The text to draw is empty here, so the image is placed over the full cell
                    ' clip rectangle.
                    If Len(strTextToDraw) < 1 Then
                        rImage = rectClip
                    Else
                        If rectClip.Left = ClipTextRect.Left Then
                            rImage = New Rectangle(ClipTextRect.Right, ClipTextRect.Top, lImageSize, ClipTextRect.Height)
                        Else
                            rImage = New Rectangle(rectClip.Left, ClipTextRect.Top, lImageSize, ClipTextRect.Height)
                        End If
                    End If
                    e.ExGraphics.DrawImage(oImage, rImage, True)
                Else
                    ' Without an image the text area is the whole cell.
                    ClipTextRect = rectClip
                End If


                .DrawCellText(strTextToDraw, oDrawingStyle, ClipTextRect, "")

            End With
        End Sub
        ''' <summary>
        ''' Reserves one image width (F_CellImageWH) in the cell: the rectangle shrinks by that
        ''' width and moves right by it unless the style is right-aligned. For a 100-wide cell at x
        ''' 10 with a 16-pixel image, left alignment gives x 26 and width 84, and right alignment
        ''' gives x 10 and width 84.
        ''' </summary>
        Friend Function F_HeaderTextRect(ByVal CellClipRect As Rectangle, ByVal oColumn As ExportedColumn, ByVal oDrawingStyle As elriRel.Style) As Rectangle
            Dim lleft As Integer = CellClipRect.Left
            Dim ltop As Integer = CellClipRect.Top

            Dim lHeight As Integer

            lHeight = CellClipRect.Height


            lHeight = m_Grid.F_CellImageWH
            If oDrawingStyle.Alignment.Horizontal <> Enums.HorizontalAlignment.Right Then
                lleft = lleft + lHeight

            End If

            Return New Rectangle(lleft, ltop, CellClipRect.Width - lHeight, CellClipRect.Height)
        End Function


        Friend Sub DrawFocus(ByVal e As elriRel.DrawArgs)
            '// nothing to do
        End Sub
        ''' <summary>
        ''' Explicit IDraw implementations forward to the Friend members, keeping the drawing code
        ''' in one place.
        ''' </summary>
        Private Sub DrawFocus_A(ByVal e As elriRel.DrawArgs) Implements elriRel.IDraw.DrawFocus
            Me.DrawFocus(e)
        End Sub
        '--------------------------------------------------------------------------------
        Friend Sub Draw(ByVal e As elriRel.DrawArgs)
            Dim aColumnsInfo As ColumnInfoCollection = Me.Grid.ColumnsInfo
            Dim lcolwidth As Integer = 0
            Try
                Dim ClipRect As Rectangle
                Dim ColumnIndex As Integer
                ' The clip is set to the band's area before drawing and restored in Finally, so it
                ' is undone even when drawing throws.
                e.ExGraphics.SetClip(e.Area.ClipRect)

                ClipRect = e.Area.ClipRect
                ' Each column rectangle is made one pixel shorter than the area.
                ClipRect.Height = ClipRect.Height - 1    'reduce high
                '// First draw the frozen columns
                Dim lleft As Integer = aColumnsInfo.LeftColumnIndex

                If aColumnsInfo.Count > 0 Then
                    With e
                        ' Frozen columns are laid out from the area's left edge, and hidden ones
                        ' are skipped without advancing X, so the next visible column takes their
                        ' place; widths 50 and 60 put the columns at left and left+50.
                        For ColumnIndex = 0 To aColumnsInfo.FrozenCount - 1
                            If ColumnIndex = 0 Then
                                .ClipRect.X = ClipRect.Left
                                .ClipRect.Y = ClipRect.Top
                                .ClipRect.Height = ClipRect.Height
                            End If
                            If aColumnsInfo.GetVisible(ColumnIndex) = True Then
                                lcolwidth = aColumnsInfo.GetColumnDisplayWidth(ColumnIndex)
                                .ClipRect.Width = lcolwidth
                                e.ColumnIndex = ColumnIndex
                                Me.DrawOne(e)

                                '// Reset Cliprect
                                .ClipRect.X = .ClipRect.X + lcolwidth
                            End If
                        Next

                        Dim RightColumnIndex = aColumnsInfo.RightColumnIndex
                        For ColumnIndex = aColumnsInfo.LeftColumnIndex To RightColumnIndex
                            '    /// If first column need to calculate left so not scrolled
                            If ColumnIndex = lleft Then
                                ' The first scrollable column always matches the test above, so X
                                ' is recomputed by CalcColumnLeft rather than continuing after the
                                ' frozen columns.
                                .ClipRect.X = aColumnsInfo.CalcColumnLeft(ColumnIndex, e.Area)
                                .ClipRect.Y = ClipRect.Y
                                .ClipRect.Height = ClipRect.Height
                            End If
                            If aColumnsInfo.GetVisible(ColumnIndex) = True Then
                                lcolwidth = aColumnsInfo.GetColumnDisplayWidth(ColumnIndex)
                                .ClipRect.Width = lcolwidth
                                e.ColumnIndex = ColumnIndex
                                Me.DrawOne(e)

                                ' // Reset Cliprect
                                .ClipRect.X = .ClipRect.X + lcolwidth

                            End If

                        Next
                    End With
                End If


            Catch ex As Exception
                ' Any drawing error is written as text across the whole area instead of
                ' propagating to the caller.
                e.ExGraphics.DrawCellText("Error in ColumnHeaders.Draw: " & ex.Message, Me.DefaultStyle, e.Area.ClipRect, "")

            Finally
                e.ExGraphics.RestoreClip()
            End Try
        End Sub

        Private Sub Draw_A(ByVal e As elriRel.DrawArgs) Implements elriRel.IDraw.Draw
            Me.Draw(e)
        End Sub
    End Class
End Namespace
