Imports beldeLio.Enums
Imports beldeLio.elriRel

Namespace lbnCommon
    ''' <summary>
    ''' The row header strip at the left of the grid, the row twin of ColumnHeaders: captions by row
    ''' index, width, drawing and mouse handling.
    ''' </summary>
    Public Class RowHeaders
        Inherits HeaderBase
        Implements IRowHeaders
        Implements elriRel.IDraw

        Private m_Texts As New Dictionary(Of Integer, String)
        Private m_Properties As New GridPropertyCollection
        Private m_Width As Integer = 0
        Private m_DefaultWidth As Integer = 30
        Private m_DisplayStyle As RowHeaderDisplayStyle = RowHeaderDisplayStyle.Text
        Private m_CaptionType As RowCaptionType = RowCaptionType.RowIndex
        Private m_AllowUserToShowPopupIcon As Boolean = True
        Friend StopNextSteps As Boolean = False

        Public Sub New(ByVal p_grid As NetGrid)
            MyBase.New(p_grid)
        End Sub

        Friend ReadOnly Property Properties() As GridPropertyCollection
            Get
                Return m_Properties
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal RowIndex As Integer) As ExportedRowHeader Implements IRowHeaders.Item
            Get
                Return New ExportedRowHeader(m_Grid, RowIndex)
            End Get
        End Property

        Public ReadOnly Property Count() As Integer Implements IRowHeaders.Count
            Get
                Return m_Grid.RowsInfo.Count
            End Get
        End Property

        Public Property Text(ByVal RowIndex As Integer) As String Implements IRowHeaders.Text
            Get
                If m_Texts.ContainsKey(RowIndex) Then Return m_Texts(RowIndex)
                If m_CaptionType = RowCaptionType.RowIndex Then Return CStr(RowIndex + 1)
                Return ""
            End Get
            Set(ByVal Value As String)
                m_Texts(RowIndex) = Value
                m_Grid.RefreshMe()
            End Set
        End Property

        Public Property Width() As Integer Implements IRowHeaders.Width
            Get
                Return m_Width
            End Get
            Set(ByVal Value As Integer)
                If m_Width = Value Then Exit Property
                Dim nOld As Integer = m_Width
                m_Width = Value
                m_Grid.OnRowHeaderWidthChanged(nOld, Value)
                m_Grid.RefreshMe()
            End Set
        End Property

        Public Function DefaultWidth() As Integer Implements IRowHeaders.DefaultWidth
            Return m_DefaultWidth
        End Function

        Public Function GetWidth() As Integer Implements IRowHeaders.GetWidth
            If Not m_Visible Then Return 0
            If m_Width > 0 Then Return m_Width
            Return m_DefaultWidth
        End Function

        ''' <summary>
        ''' Widens the strip to the widest caption of the rows (CaptionType RowIndex: the last row number).
        ''' </summary>
        Friend Sub AutoCalcWidth()
            If Not m_Visible OrElse m_Width > 0 Then Exit Sub
            Dim sWidest As String = CStr(Math.Max(m_Grid.RowsInfo.Count, 1))
            For Each s As String In m_Texts.Values
                If Len(s) > Len(sWidest) Then sWidest = s
            Next
            Dim nWidth As Integer = TextRenderer.MeasureText(sWidest & "0", DefaultStyle.Font.GetFont()).Width + 8
            m_DefaultWidth = Math.Max(30, nWidth)
        End Sub

        Public Property DisplayStyle() As RowHeaderDisplayStyle Implements IRowHeaders.DisplayStyle
            Get
                Return m_DisplayStyle
            End Get
            Set(ByVal Value As RowHeaderDisplayStyle)
                m_DisplayStyle = Value
            End Set
        End Property

        Public ReadOnly Property DefaultCellStyle() As Style Implements IRowHeaders.DefaultCellStyle
            Get
                Return DefaultStyle
            End Get
        End Property

        Public Property AllowUserToShowPopupIcon() As Boolean Implements IRowHeaders.AllowUserToShowPopupIcon
            Get
                Return m_AllowUserToShowPopupIcon
            End Get
            Set(ByVal Value As Boolean)
                m_AllowUserToShowPopupIcon = Value
            End Set
        End Property

        Public Property Visible() As Boolean Implements IRowHeaders.Visible
            Get
                Return m_Visible
            End Get
            Set(ByVal Value As Boolean)
                If m_Visible = Value Then Exit Property
                m_Visible = Value
                m_Grid.RefreshMe()
            End Set
        End Property

        Public Property CaptionType() As RowCaptionType Implements IRowHeaders.CaptionType
            Get
                Return m_CaptionType
            End Get
            Set(ByVal Value As RowCaptionType)
                m_CaptionType = Value
            End Set
        End Property

        Public Sub Clear()
            m_Texts.Clear()
        End Sub

        Private Sub DrawOne(ByVal e As DrawArgs)
            Dim oStyle As Style = DefaultStyle
            If m_Properties.Count > 0 Then
                oStyle = New Style(DefaultStyle)
                m_Properties.UpdateStyle(oStyle)
            End If
            e.ExGraphics.DrawRectBorders(oStyle.LeftBorder, e.ClipRect)
            If m_DisplayStyle <> RowHeaderDisplayStyle.None AndAlso m_DisplayStyle <> RowHeaderDisplayStyle.Image Then
                e.ExGraphics.DrawCellText(Text(e.RowIndex), oStyle, e.ClipRect, "")
            End If
        End Sub

        Friend Sub DrawFocus(ByVal e As DrawArgs) Implements elriRel.IDraw.DrawFocus
        End Sub

        ''' <summary>
        ''' Draws the frozen rows, then the scrolled range TopRowIndex..BottomRowIndex; hidden rows are skipped.
        ''' </summary>
        Friend Sub Draw(ByVal e As DrawArgs) Implements elriRel.IDraw.Draw
            Dim ris As RowInfoCollection = m_Grid.RowsInfo
            Try
                e.ExGraphics.SetClip(e.Area.ClipRect)
                Dim rect As Rectangle = e.Area.ClipRect
                e.ClipRect.X = rect.X
                e.ClipRect.Width = rect.Width - 1
                e.ClipRect.Y = rect.Y
                For nRow As Integer = 0 To ris.FrozenCount - 1
                    DrawRow(e, ris, nRow)
                Next
                For nRow As Integer = ris.TopRowIndex To Math.Min(ris.BottomRowIndex, ris.UBound)
                    If nRow = ris.TopRowIndex Then e.ClipRect.Y = ris.CalcRowTop(nRow, e.Area)
                    DrawRow(e, ris, nRow)
                Next
            Catch ex As Exception
                e.ExGraphics.DrawCellText("Error in RowHeaders.Draw: " & ex.Message, DefaultStyle, e.Area.ClipRect, "")
            Finally
                e.ExGraphics.RestoreClip()
            End Try
        End Sub

        Private Sub DrawRow(ByVal e As DrawArgs, ByVal ris As RowInfoCollection, ByVal nRow As Integer)
            If nRow < 0 OrElse Not ris.GetVisible(nRow) Then Exit Sub
            e.ClipRect.Height = ris.GetRowHeight(nRow)
            e.RowIndex = nRow
            DrawOne(e)
            e.ClipRect.Y += e.ClipRect.Height
        End Sub

        ''' <summary>
        ''' A click on a row header selects the row and raises RowHeaderClick.
        ''' </summary>
        Friend Sub CellMouseDown(ByVal RowIndex As Integer, ByVal e As MouseEventArgs)
            StopNextSteps = False
            If e.Button <> MouseButtons.Left Then Exit Sub
            If m_Grid.F_ChangeCurrentCell(RowIndex, Math.Max(m_Grid.CurrentColumnIndex, 0)) = False Then
                StopNextSteps = True
                Exit Sub
            End If
            m_Grid.OnRowHeaderClick(New RowAfterArgs(RowIndex))
        End Sub

        Friend Sub CellMouseDoubleClick(ByVal RowIndex As Integer, ByVal e As MouseEventArgs)
            m_Grid.OnRowHeaderDblClick(New RowAfterArgs(RowIndex))
        End Sub
    End Class
End Namespace
