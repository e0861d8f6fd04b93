' Three mouse operations driven by down, move and up calls: resizing one row or column of a table
' layout panel, resizing a shape by one of its handles, and passing mouse and key input through to
' an active shape. The two resize operations are primed by UpdateData, which records the target
' and its starting size or client rectangle. MouseDown stores the press point, and each MouseMove
' recomputes the result from that starting value plus the total offset from the press point,
' between Root.BeginUpdate and EndUpdate. MouseUp clears the press point and re-reads the starting
' value so the next drag begins from the result.
#Region "Imports NameSpace"
Imports lbDrawEngine.dorteVel.Shapes
Imports lbDrawEngine.Enums
#End Region

Namespace lbDrawEngine.dorteVel.Shapes

    ''' <summary> 缩放行列的鼠标操作 </summary>
    ''' <remarks></remarks>
    Public Class RptMouseResizeRowCol
        Inherits RptMouseOPBase

        Private m_ResizeItem As FormControls.RptTblLayoutPanel '缩放图元
        Private m_bRow_Col As Boolean = True '是否拉伸行0 还是列1
        Private m_Row_Col_Index% = 0 '第几行
        Private m_OldRow_Col_SZ% = 0 '原来的行高度或列宽度

        Public Sub New(ByVal oMouseOPManager As RptMouseOPManager)
            MyBase.New(oMouseOPManager)
        End Sub

        ''' <summary>
        ''' Must run before a drag. It snapshots the current height or width of the chosen row or
        ''' column into m_OldRow_Col_SZ, and every later move adds the drag offset to that snapshot
        ''' rather than to the live size.
        ''' </summary>
        Public Sub [UpdateData](ByVal oResizeItem As FormControls.RptTblLayoutPanel, ByVal bRow_Col As Boolean, _
                                ByVal nRow_Col_Index As Integer)
            m_ResizeItem = oResizeItem
            m_bRow_Col = bRow_Col
            m_Row_Col_Index = nRow_Col_Index

            '获取行高度或列宽度
            If m_bRow_Col Then
                m_OldRow_Col_SZ = m_ResizeItem.Rows.GetRowHeight(nRow_Col_Index)
            Else
                m_OldRow_Col_SZ = m_ResizeItem.Columns.GetColumnWidth(nRow_Col_Index)
            End If

        End Sub

        ''' <summary>
        ''' The setter casts to RptTblLayoutPanel, so assigning any other shape type fails with a
        ''' cast error. It leaves m_OldRow_Col_SZ and the index unchanged, so UpdateData is still
        ''' needed to take a new starting size.
        ''' </summary>
        Public Property [ResizeShape]() As RptShapeBase
            Get
                Return m_ResizeItem
            End Get
            Set(ByVal value As RptShapeBase)
                If value Is m_ResizeItem Then Exit Property
                m_ResizeItem = CType(value, FormControls.RptTblLayoutPanel)
            End Set
        End Property

        Private Function ChangeTop(ByVal [NewY] As Integer, ByVal [LimitedBottom] As Integer) As Boolean

            '不允许底部在顶部之上
            If [NewY] >= [LimitedBottom] Then Return False

            Dim OldTop = m_ResizeItem.Top

            m_ResizeItem.Top = [NewY]

            Return m_ResizeItem.Top <> OldTop
        End Function

        Private Function ChangeLeft(ByVal [NewX] As Integer, ByVal [LimitedRight] As Integer) As Boolean

            '不允许右 在左之前
            If [NewX] >= [LimitedRight] Then Return False

            Dim OldLeft = m_ResizeItem.Left

            m_ResizeItem.Left = [NewX]

            Return m_ResizeItem.Left <> OldLeft
        End Function

        Public Overrides Sub MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

            ' The press point is the origin for every offset computed until MouseUp clears it.
            m_MouseDownPt = e.Location

        End Sub

        Public Overrides Sub MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

            ' The cursor is set on every move, pressed or not, so hovering shows a vertical arrow
            ' for rows and a horizontal one for columns.
            Root.UpdateCursor(MouseMoveCursor(m_bRow_Col))

            '没有拖动 或者 没有需要调整大小的图元
            If e.Button <> Windows.Forms.MouseButtons.Left OrElse MouseDownPt.IsEmpty Then Exit Sub
            If m_ResizeItem Is Nothing Then Exit Sub

            Dim ZoomTo = Root.Zoom '缩放
            Dim dx%, dy%

            '改变大小保护
            Root.BeginUpdate()
            If m_bRow_Col Then
                ' The offset is total since the press, not since the last move. With a row height
                ' of 20 and a press at Y=100, moving to Y=115 gives dy=15 and asks for height 35,
                ' and moving back to Y=105 then asks for 25.
                dy = e.Location.Y - MouseDownPt.Y
                m_ResizeItem.Rows.AdjustRowHeight(m_Row_Col_Index, m_OldRow_Col_SZ + dy)
            Else
                dx = e.Location.X - MouseDownPt.X
                m_ResizeItem.Columns.AdjustColumnWidth(m_Row_Col_Index, m_OldRow_Col_SZ + dx)
            End If
            Root.EndUpdate(True)

        End Sub

        Public Overrides Sub MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

            ' MouseUp checks neither the button nor the press point, and applies the offset from
            ' the stored press point once more so the final size matches the release position.
            Root.BeginUpdate()

            If Not m_ResizeItem Is Nothing Then '松开鼠标时还有行列改变大小
                Dim ZoomTo = Root.Zoom '缩放
                Dim dx%, dy%

                '改变大小保护
                If m_bRow_Col Then
                    dy = e.Location.Y - MouseDownPt.Y
                    m_ResizeItem.Rows.AdjustRowHeight(m_Row_Col_Index, m_OldRow_Col_SZ + dy)
                Else
                    dx = e.Location.X - MouseDownPt.X
                    m_ResizeItem.Columns.AdjustColumnWidth(m_Row_Col_Index, m_OldRow_Col_SZ + dx)
                End If
            End If

            ' Clearing the press point stops later moves from resizing until a new press.
            m_MouseDownPt = Point.Empty

            ' Re-reading the size makes the committed value the base for a next drag on the same
            ' row or column, even without another UpdateData call.
            If Not m_ResizeItem Is Nothing Then
                If m_bRow_Col Then
                    m_OldRow_Col_SZ = m_ResizeItem.Rows.GetRowHeight(m_Row_Col_Index)
                Else
                    m_OldRow_Col_SZ = m_ResizeItem.Columns.GetColumnWidth(m_Row_Col_Index)
                End If
            Else
                m_OldRow_Col_SZ = 0
            End If

            Root.EndUpdate(True)

        End Sub

        ''' <summary>
        ''' Shared so callers can pick the cursor from the row flag alone: True (rows) gives the
        ''' north-south arrow, and False (columns) gives the west-east arrow.
        ''' </summary>
        Public Shared Function MouseMoveCursor(ByVal bRow_Col As Boolean) As Cursor
            If bRow_Col Then
                Return Cursors.SizeNS
            Else
                Return Cursors.SizeWE
            End If
        End Function

        Public Overrides ReadOnly Property OPShape() As Shapes.RptShapeBase
            Get
                Return m_ResizeItem
            End Get
        End Property
    End Class


    ''' <summary> 缩放图元的鼠标动作 </summary>
    ''' <remarks>缩放图元
    ''' </remarks>
    Public Class RptMouseResizeShape
        Inherits RptMouseOPBase

        Private m_ResizeItem As RptShapeBase '缩放图元
        Private m_ResizePosition As Enums.NetRptMarkPostion '缩放位置
        Private m_OldClientRect As Rectangle  '图元移动前ClientRect

        Public Sub New(ByVal oMouseOPManager As RptMouseOPManager)
            MyBase.New(oMouseOPManager)
        End Sub

        ''' <summary>
        ''' Snapshots the shape's client rectangle. The move and up handlers measure every change
        ''' against this rectangle, so it must be called before a drag starts.
        ''' </summary>
        Public Sub [UpdateData](ByVal oResizeItem As RptShapeBase, ByVal eResizePosition As Enums.NetRptMarkPostion)
            m_ResizeItem = oResizeItem
            m_ResizePosition = eResizePosition
            m_OldClientRect = oResizeItem.GetClientRect
        End Sub

        Public Property [ResizeShape]() As RptShapeBase
            Get
                Return m_ResizeItem
            End Get
            Set(ByVal value As RptShapeBase)
                If value Is m_ResizeItem Then Exit Property
                m_ResizeItem = value
            End Set
        End Property

        Public Property [ResizePosition]() As Enums.NetRptMarkPostion
            Get
                Return m_ResizePosition
            End Get
            Set(ByVal value As Enums.NetRptMarkPostion)
                m_ResizePosition = value
            End Set
        End Property

        ''' <summary>
        ''' Moves the top edge while the bottom stays at LimitedBottom. A new top at or below the
        ''' bottom is refused, so the height never drops under 1. Returns True only when Top, read
        ''' back after the assignment, differs from its earlier value, and only then do callers
        ''' recompute the height.
        ''' </summary>
        Private Function ChangeTop(ByVal [NewY] As Integer, ByVal [LimitedBottom] As Integer) As Boolean

            '不允许底部在顶部之上
            If [NewY] >= [LimitedBottom] Then Return False

            Dim OldTop = m_ResizeItem.Top

            m_ResizeItem.Top = [NewY]

            Return m_ResizeItem.Top <> OldTop
        End Function

        ''' <summary>
        ''' Same rule for the left edge. With Right=60, a new left of 60 or more is refused, and the
        ''' shape keeps its last accepted left and width.
        ''' </summary>
        Private Function ChangeLeft(ByVal [NewX] As Integer, ByVal [LimitedRight] As Integer) As Boolean

            '不允许右 在左之前
            If [NewX] >= [LimitedRight] Then Return False

            Dim OldLeft = m_ResizeItem.Left

            m_ResizeItem.Left = [NewX]

            Return m_ResizeItem.Left <> OldLeft
        End Function

        Public Overrides Sub MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

            m_MouseDownPt = e.Location

        End Sub

        Public Overrides Sub MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

            ' The cursor follows the handle being dragged and is updated on every move, pressed or
            ' not.
            Root.UpdateCursor(MouseMoveCursor(Me.ResizePosition))

            '没有拖动 或者 没有需要调整大小的图元
            If e.Button <> Windows.Forms.MouseButtons.Left OrElse MouseDownPt.IsEmpty Then Exit Sub
            If m_ResizeItem Is Nothing Then Exit Sub

            Dim ZoomTo = Root.Zoom '缩放
            ' Offsets are total since the press and are applied to the snapshot rectangle, not to
            ' the live shape, so repeated moves do not pile up.
            Dim dx = e.Location.X - MouseDownPt.X
            Dim dy = e.Location.Y - MouseDownPt.Y

            '改变大小保护
            Root.BeginUpdate()
            ' Lines and connectors take the handle offsets with no size check, so their width or
            ' height may become negative.
            If m_ResizeItem.Type2 = NetRptShapeType.IsLine OrElse m_ResizeItem.IsConnector Then


                ' Only the RightBottom handle resizes a line from its fixed top-left corner. Every
                ' other handle moves left and top together and keeps the old right and bottom in
                ' place. For example, Left=10, Right=60 and dx=20 give Left=30 and Width=30.
                If m_ResizePosition = NetRptMarkPostion.RightBottom Then '改变宽高
                    m_ResizeItem.Width = m_OldClientRect.Width + dx
                    m_ResizeItem.Height = m_OldClientRect.Height + dy
                Else
                    m_ResizeItem.Left = m_OldClientRect.Left + dx
                    m_ResizeItem.Width = m_OldClientRect.Right - m_ResizeItem.Left
                    m_ResizeItem.Top = m_OldClientRect.Top + dy
                    m_ResizeItem.Height = m_OldClientRect.Bottom - m_ResizeItem.Top
                End If

            Else '图元其他

                '这里要锁求 相对关系
                Select Case ResizePosition
                    ' Each case covers a pair of opposite handles, and the inner test picks one of
                    ' them. A position in no case leaves the shape as it was.
                    Case Enums.NetRptMarkPostion.LeftTop, Enums.NetRptMarkPostion.RightBottom
                        If m_ResizePosition = NetRptMarkPostion.RightBottom Then '改变宽高
                            ' Right and bottom handles keep the old top-left corner and only
                            ' change the size. A result below zero is skipped, so the shape keeps
                            ' the size from the previous move, while zero is accepted.
                            If m_OldClientRect.Width + dx >= 0 Then
                                m_ResizeItem.Width = m_OldClientRect.Width + dx
                            End If

                            If m_OldClientRect.Height + dy >= 0 Then
                                m_ResizeItem.Height = m_OldClientRect.Height + dy
                            End If
                        Else
                            ' Left and top handles move the edge through ChangeLeft or ChangeTop,
                            ' then set the size so the old right and bottom edges stay put.
                            If (ChangeLeft(m_OldClientRect.Left + dx, m_OldClientRect.Right)) Then m_ResizeItem.Width = m_OldClientRect.Right - m_ResizeItem.Left
                            If (ChangeTop(m_OldClientRect.Top + dy, m_OldClientRect.Bottom)) Then m_ResizeItem.Height = m_OldClientRect.Bottom - m_ResizeItem.Top
                        End If

                    Case Enums.NetRptMarkPostion.LeftBottom, Enums.NetRptMarkPostion.RightTop
                        ' RightTop pairs the right-edge width rule with a top-edge move.
                        ' LeftBottom, in the Else branch, is the mirror: it moves the left edge
                        ' and grows the height.
                        If m_ResizePosition = NetRptMarkPostion.RightTop Then '改变宽和上
                            If m_OldClientRect.Width + dx >= 0 Then
                                m_ResizeItem.Width = m_OldClientRect.Width + dx
                            End If

                            If (ChangeTop(m_OldClientRect.Top + dy, m_OldClientRect.Bottom)) Then m_ResizeItem.Height = m_OldClientRect.Bottom - m_ResizeItem.Top
                        Else
                            If (ChangeLeft(m_OldClientRect.Left + dx, m_OldClientRect.Right)) Then m_ResizeItem.Width = m_OldClientRect.Right - m_ResizeItem.Left
                            If m_OldClientRect.Height + dy >= 0 Then
                                m_ResizeItem.Height = m_OldClientRect.Height + dy
                            End If
                        End If

                    Case Enums.NetRptMarkPostion.LeftMiddle, Enums.NetRptMarkPostion.RightMiddle
                        If m_ResizePosition = NetRptMarkPostion.RightMiddle Then '改变宽
                            If m_OldClientRect.Width + dx >= 0 Then
                                m_ResizeItem.Width = m_OldClientRect.Width + dx
                            End If
                        Else '改变左
                            If (ChangeLeft(m_OldClientRect.Left + dx, m_OldClientRect.Right)) Then m_ResizeItem.Width = m_OldClientRect.Right - m_ResizeItem.Left
                        End If

                    Case Enums.NetRptMarkPostion.CenterBottom, Enums.NetRptMarkPostion.CenterTop
                        If m_ResizePosition = NetRptMarkPostion.CenterBottom Then '改变高
                            If m_OldClientRect.Height + dy >= 0 Then
                                m_ResizeItem.Height = m_OldClientRect.Height + dy
                            End If
                        Else '改变上
                            If (ChangeTop(m_OldClientRect.Top + dy, m_OldClientRect.Bottom)) Then m_ResizeItem.Height = m_OldClientRect.Bottom - m_ResizeItem.Top
                        End If
                End Select

            End If

            ' For a connector inside a container, the container's HitTest runs at the pointer on
            ' each move.
            If m_ResizeItem.HasParent AndAlso m_ResizeItem.IsConnector Then
                m_ResizeItem.ParentContainer.HitTest(e.Location)
            End If

            Root.EndUpdate(True)

        End Sub

        Public Overrides Sub MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

            Root.BeginUpdate()

            ' On release, a dragged connector end is attached to whatever the active page reports
            ' as hit under the mouse. The three left handles set the start, and every other handle
            ' sets the end.
            If m_ResizeItem IsNot Nothing AndAlso m_ResizeItem.IsConnector Then

                '在箭头上
                Dim oConnector = CType(m_ResizeItem, RptConnector)

                Select Case m_ResizePosition
                    Case Enums.NetRptMarkPostion.LeftBottom, Enums.NetRptMarkPostion.LeftMiddle, Enums.NetRptMarkPostion.LeftTop
                        oConnector.SetStartConnControl(Root.ActivePage.MouseHitTestObject, e.Location)

                    Case Else
                        oConnector.SetEndConnControl(Root.ActivePage.MouseHitTestObject, e.Location)

                End Select

            End If

            If Not m_ResizeItem Is Nothing Then
                Dim newRect = m_ResizeItem.GetClientRect

                ' The events carry the old location and size from the snapshot. A pure move raises
                ' only the location event, a right or bottom drag raises only the size events, and
                ' a left or top drag can raise both. OnShapeResize is followed by OnShapeResizeEnd
                ' with the same args.
                If Not m_OldClientRect.Location = newRect.Location Then Root.OnShapeLocationChanged(New RptShapeLocationArgs(m_ResizeItem, m_OldClientRect.Location))

                If Not m_OldClientRect.Size = newRect.Size Then '改变大小
                    Dim ShapeSizeArgs As New RptShapeSizeArgs(m_ResizeItem, m_OldClientRect.Size)
                    Root.OnShapeResize(ShapeSizeArgs)
                    Root.OnShapeResizeEnd(ShapeSizeArgs)
                End If
            End If

            ' The snapshot is refreshed so a next drag without UpdateData starts from the shape's
            ' new rectangle.
            m_MouseDownPt = Point.Empty
            If Not m_ResizeItem Is Nothing Then
                m_OldClientRect = m_ResizeItem.GetClientRect
            Else
                m_OldClientRect = Rectangle.Empty
            End If

            Root.EndUpdate(True)

        End Sub

        ''' <summary>
        ''' Diagonal handles get diagonal arrows, side handles get the horizontal arrow, and top and
        ''' bottom handles get the vertical arrow. Any other position shows the default cursor.
        ''' </summary>
        Public Shared Function MouseMoveCursor(ByVal ePosition As Enums.NetRptMarkPostion) As Cursor
            Select Case ePosition
                Case Enums.NetRptMarkPostion.LeftTop, Enums.NetRptMarkPostion.RightBottom
                    Return Cursors.SizeNWSE
                Case Enums.NetRptMarkPostion.LeftBottom, Enums.NetRptMarkPostion.RightTop
                    Return Cursors.SizeNESW
                Case Enums.NetRptMarkPostion.LeftMiddle, Enums.NetRptMarkPostion.RightMiddle
                    Return Cursors.SizeWE
                Case Enums.NetRptMarkPostion.CenterBottom, Enums.NetRptMarkPostion.CenterTop
                    Return Cursors.SizeNS
                Case Else
                    Return Cursors.Default
            End Select
        End Function

        Public Overrides ReadOnly Property OPShape() As Shapes.RptShapeBase
            Get
                Return m_ResizeItem
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Passes each mouse and key event it receives on to the shape set by UpdateData or
    ''' BeActivedShape, with no handling of its own. When no shape is set, the events are dropped.
    ''' </summary>
    Public Class RptMouseScrollShape
        Inherits RptMouseOPBase

        Private m_BeScrollItem As RptShapeBase

        Public Sub New(ByVal oMouseOPManager As RptMouseOPManager)
            MyBase.New(oMouseOPManager)
        End Sub

        Public Sub [UpdateData](ByVal oActiveItem As Shapes.RptShapeBase)
            m_BeScrollItem = oActiveItem
        End Sub

        Public Property [BeActivedShape]() As RptShapeBase
            Get
                Return m_BeScrollItem
            End Get
            Set(ByVal value As RptShapeBase)
                If value Is m_BeScrollItem Then Exit Property
                m_BeScrollItem = value
            End Set
        End Property

        Public Overrides Sub MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

            ' The press point is kept in the base field before the event is forwarded.
            m_MouseDownPt = e.Location

            If Not (m_BeScrollItem Is Nothing) Then
                m_BeScrollItem.OnMouseDown(sender, e)
            End If

        End Sub

        Public Overrides Sub MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            If Not (m_BeScrollItem Is Nothing) Then
                m_BeScrollItem.OnMouseMove(sender, e)
            End If

        End Sub

        Public Overrides Sub MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            If Not (m_BeScrollItem Is Nothing) Then
                m_BeScrollItem.OnMouseUp(sender, e)
            End If

        End Sub

        Public Overrides Sub MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            If Not (m_BeScrollItem Is Nothing) Then
                m_BeScrollItem.OnMouseDoubleClick(sender, e)
            End If
        End Sub

        Public Overrides Sub Reset()
            MyBase.Reset()
            If Not (m_BeScrollItem Is Nothing) Then
                ' Reset ends any press the shape may be tracking by sending it a mouse-up with Me
                ' as sender and Nothing as event args. The shape's OnMouseUp therefore gets no
                ' location or button here.
                m_BeScrollItem.OnMouseUp(Me, Nothing)
            End If

        End Sub

        Public Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
            If Not (m_BeScrollItem Is Nothing) Then
                Return m_BeScrollItem.ProcessCmdKey(msg, keyData)
            End If
            ' With no active shape, False tells the caller the key was not handled.
            Return False
        End Function

        Public Overrides Sub KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
            If Not (m_BeScrollItem Is Nothing) Then
                m_BeScrollItem.OnKeyDown(sender, e)
            End If
        End Sub

        Public Overrides Sub KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
            If Not (m_BeScrollItem Is Nothing) Then
                m_BeScrollItem.OnKeyPress(sender, e)
            End If
        End Sub

        Public Overrides Sub KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
            If Not (m_BeScrollItem Is Nothing) Then
                m_BeScrollItem.OnKeyUp(sender, e)
            End If
        End Sub

        Public Overrides Sub PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
            If Not (m_BeScrollItem Is Nothing) Then
                m_BeScrollItem.OnPreviewKeyDown(sender, e)
            End If
        End Sub

        Public Overrides ReadOnly Property OPShape() As Shapes.RptShapeBase
            Get
                Return m_BeScrollItem
            End Get
        End Property
    End Class


End Namespace
