' Draws and sizes a footer row for the grid's columns, keeping each footer's text on the column
' itself. Draw walks the columns in three passes (left-frozen, scrolled, right-frozen), setting
' the shared DrawArgs clip rectangle and column index before handing it to DrawOne. DrawOne builds
' a per-column style, draws the border, places an optional image beside the text using
' F_HeaderTextRect, and then draws the text.
Imports beldeLio.elriRel
Imports System.Drawing
Imports System.Windows.Forms
Namespace lbnCommon
Public Class ColumnFooters
    Inherits HeaderBase
    Implements beldeLio.elriRel.IDraw
    Protected m_Height As Integer = 0

    Public Sub New(ByVal p_grid As NetGrid)
        MyBase.New(p_grid)

        ' Footers start hidden, so GetHeight returns 0 until Visible is set True.
        m_Visible = False
    End Sub
    ''' <summary>
    ''' Reads and writes the column's FooterText directly; the footer object keeps no copy of its
    ''' own.
    ''' </summary>
    Default Public Property Text(ByVal vColumnIndex) As String
        Get
            Return m_Grid.Columns(vColumnIndex).FooterText
        End Get
        Set(ByVal newValue As String)
            m_Grid.Columns(vColumnIndex).FooterText = newValue
        End Set
    End Property

    Public Property Visible() As Boolean
        Get
            Return m_Visible
        End Get
        Set(ByVal newValue As Boolean)
            If m_Visible = newValue Then Exit Property
            m_Visible = newValue
            m_Grid.RefreshMe()
        End Set
    End Property

    Public Property Height() As Integer
        Get
            Return m_Height
        End Get
        Set(ByVal newValue As Integer)
            If m_Height = newValue Then Exit Property
            m_Height = newValue
            ' Unlike Visible, which repaints through m_Grid, a height change calls the unqualified
            ' RefreshMe.
            RefreshMe()
        End Set
    End Property

    ''' <summary>
    ''' Zero while hidden; a Height of zero or less falls back to ColumnHeaders.DefaultHeight, so
    ''' Height 0 with a default of 22 reports 22, and Height 30 reports 30.
    ''' </summary>
    Public Function GetHeight() As Integer
        If Me.m_Visible = True Then
            If Me.m_Height <= 0 Then  'Default
                Return Me.m_Grid.ColumnHeaders.DefaultHeight
            Else
                Return Me.m_Height
            End If
        Else
            Return (0)
        End If
    End Function
    Friend Sub F_CalcRowHeight()
    End Sub
    ''' <summary>
    ''' The division gives a fractional value, converted to Integer with banker's rounding: a height
    ''' of 25 at Zoom 2 is 12.5, which becomes 12.
    ''' </summary>
    Friend Function GetHeightZoomed() As Integer
        Return GetHeight() / m_Grid.Zoom
    End Function

    Friend ReadOnly Property InnerHeaderProperties(ByVal nColumnIndex As Integer) As GridPropertyCollection
        Get
            ' Per-column properties are consulted only when F_ColumnID is positive; otherwise
            ' Nothing is returned.
            If m_Grid.ColumnsInfo.F_ColumnID(nColumnIndex) > 0 Then
                Return m_Grid.ColumnsInfo.SetIn_Item(nColumnIndex).InnerHeaderProperties
            End If
            Return Nothing
        End Get
    End Property

    Private Function GetDrawingStyle(ByVal ColumnIndex As Integer) As Style
        Dim Comps As GridPropertyCollection = New GridPropertyCollection(InnerHeaderProperties(ColumnIndex))
        Dim sty As Style
        ' Without properties the shared DefaultStyle is returned as is; otherwise they are applied
        ' to a new Style built from DefaultStyle, not to DefaultStyle itself.
        If Comps Is Nothing OrElse Comps.Count <= 0 Then
            sty = DefaultStyle
        Else
            sty = New Style(DefaultStyle)
            Comps.UpdateStyle(sty)
        End If
        Return sty
    End Function
    Friend Sub DrawOne(ByVal e As DrawArgs)
        Dim oSty As Style = GetDrawingStyle(e.ColumnIndex)

        DrawBorder(e)
        Dim Col As ExportedColumn = m_Grid.Columns(e.ColumnIndex)
        Dim img As Image = m_Grid.F_GetImage(Col.ColumnIndex, Col.HeaderImage)
        Dim s As String = Me.Text(e.ColumnIndex)
        Dim r2 As Rectangle
        Dim r As Rectangle = e.ClipRect
        With e.ExGraphics
            Dim RectText As Rectangle
            ' The image comes from the column's HeaderImage. With empty text it fills the cell; if
            ' the text rectangle starts at the cell's left edge, which happens for right
            ' alignment, the image follows the text; otherwise it sits at the cell's left in the
            ' reserved strip.
            If Not img Is Nothing Then
                RectText = F_HeaderTextRect(r, Col, oSty)
                Dim wid As Integer = Grid.F_CellImageWH()
                If Len(s) < 1 Then
                    r2 = r
                ElseIf r.Left = RectText.Left Then
                    r2 = New Rectangle(RectText.Right, RectText.Top, wid, RectText.Height)
                Else
                    r2 = New Rectangle(r.Left, RectText.Top, wid, RectText.Height)
                End If
                e.ExGraphics.DrawImage(img, r2, True)
            Else
                RectText = r
            End If
            .DrawCellText(s, oSty, RectText, "")
        End With
    End Sub
    ''' <summary>
    ''' Reserves a strip F_CellImageWH wide. With a clip at X 100, width 80 and an image size of 16,
    ''' any alignment other than Right gives text at X 116 width 64; Right gives X 100 width 64, and
    ''' DrawOne then puts the image at X 164.
    ''' </summary>
    Friend Function F_HeaderTextRect(ByVal CellClipRect As Rectangle, ByVal oColumn As ExportedColumn, ByVal oDrawingStyle As Style) As Rectangle
        Dim xCell As Integer = CellClipRect.Left
        Dim yCell As Integer = CellClipRect.Top
        Dim nHeight As Integer = CellClipRect.Height
        nHeight = m_Grid.F_CellImageWH()
        If oDrawingStyle.Alignment.Horizontal = beldeLio.Enums.HorizontalAlignment.Right Then
            'do nothing
        Else
            xCell = xCell + nHeight
        End If
        Dim RectCell As New Rectangle(xCell, yCell, CellClipRect.Width - nHeight, CellClipRect.Height)
        Return RectCell
    End Function
    Friend Sub DrawFocus(ByVal e As DrawArgs) Implements beldeLio.elriRel.IDraw.DrawFocus
    End Sub
    Friend Sub Draw(ByVal e As DrawArgs) Implements beldeLio.elriRel.IDraw.Draw
        Dim Columns As ColumnInfoCollection = Me.Grid.ColumnsInfo
        Dim RectArea As Rectangle
        Dim i, w As Integer
        Dim nColumnWidth As Integer = 0
        Try
            Dim FirstColumnIndex As Integer
            e.ExGraphics.SetClip(e.Area.ClipRect)
            RectArea = e.Area.ClipRect
            ' Footer cells are drawn one pixel shorter than the clip area.
            RectArea.Height -= 1
            'Calculate the first column in display
            FirstColumnIndex = Columns.LeftColumnIndex
            If Columns.Count > 0 Then
                With e
                    'Draw frozen column first
                    For i = 0 To Columns.FrozenCount - 1
                        If i = 0 Then
                            .ClipRect.X = RectArea.Left
                            .ClipRect.Y = RectArea.Top
                            .ClipRect.Height = RectArea.Height
                        End If
                        If Columns.GetVisible(i) Then
                            nColumnWidth = Columns.GetColumnDisplayWidth(i)
                            .ClipRect.Width = nColumnWidth
                            e.ColumnIndex = i
                            DrawOne(e)
                            .ClipRect.X = .ClipRect.X + nColumnWidth
                        End If
                    Next
                    'Now other column not-frozen
                    For i = Columns.LeftColumnIndex To Columns.RightColumnIndex
                        If i = FirstColumnIndex Then
                            .ClipRect.X = Columns.CalcColumnLeft(i, e.Area)
                            .ClipRect.Y = RectArea.Y
                            .ClipRect.Height = RectArea.Height
                        End If
                        If Columns.GetVisible(i) Then
                            nColumnWidth = Columns.GetColumnDisplayWidth(i)
                            .ClipRect.Width = nColumnWidth
                            e.ColumnIndex = i
                            DrawOne(e)
                            .ClipRect.X = .ClipRect.X + nColumnWidth
                        End If
                    Next
                    'Draw columns in right-frozen-zone
                    If Columns.RightFrozenCount > 0 Then
                        FirstColumnIndex = Columns.RightFrozenStartIndex
                        w = Grid.GetVScrollWidth

                        For i = FirstColumnIndex To Columns.UBound
                            If i = FirstColumnIndex Then
                                ' The right-frozen block is shifted left by the vertical scrollbar
                                ' width plus one pixel, then drawn through to the last column.
                                .ClipRect.X = Columns.CalcColumnLeft(i, e.Area) - 1 - w
                                .ClipRect.Y = RectArea.Y
                                .ClipRect.Height = RectArea.Height
                            End If
                            If Columns.GetVisible(i) Then
                                nColumnWidth = Columns.GetColumnDisplayWidth(i)
                                .ClipRect.Width = nColumnWidth
                                e.ColumnIndex = i
                                DrawOne(e)
                                .ClipRect.X = .ClipRect.X + nColumnWidth
                            End If
                        Next
                    End If
                End With
            End If
        Catch ex As Exception
            ' Errors are painted as text over the footer area rather than propagated; Finally
            ' still restores the clip.
            e.ExGraphics.DrawCellText("Error in ColumnHeaders.Draw: " & ex.Message, DefaultStyle, e.Area.ClipRect, "")
        Finally
            e.ExGraphics.RestoreClip()
        End Try
    End Sub

End Class
End Namespace
