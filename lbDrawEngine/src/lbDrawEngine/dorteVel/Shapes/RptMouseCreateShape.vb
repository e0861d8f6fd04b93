' Lets the user draw a new shape by dragging. UpdateData stores a shape type name. MouseDown
' creates that shape in the topmost container under the pointer and selects it. MouseMove grows
' the shape by the distance dragged from the press point. MouseUp binds a connector's two ends to
' the shapes under them and then clears the stored name. The press point m_MouseDownPt and the
' created shape m_ResizeItem carry the gesture across the three handlers, and MouseMove does
' nothing until both are set. Because MouseUp empties the type name, UpdateData has to be called
' again before the next shape can be drawn.
Imports System.Windows.Forms
Imports System.Drawing
Imports lbDrawEngine.dorteVel.Shapes

Namespace lbDrawEngine.dorteVel.Shapes
Public Class RptMouseCreateShape
    Inherits RptMouseOPBase

    ''' <summary>
    ''' The shape being created. MouseUp does not clear it, so OPShape keeps returning the last
    ''' created shape after the gesture ends.
    ''' </summary>
    Private m_ResizeItem As RptShapeBase
    ''' <summary>
    ''' Client rectangle of the shape when the drag began. MouseMove adds the drag distance to its
    ''' width and height, and MouseUp stores the final rectangle here.
    ''' </summary>
    Private m_OldClientRect As Rectangle
    ''' <summary>
    ''' Type name passed to the shape creator on MouseDown; MouseUp sets it back to "".
    ''' </summary>
    Private m_ShapeFullName As String = ""

    Public Sub New(ByVal oMouseOPManager As RptMouseOPManager)
        MyBase.New(oMouseOPManager)
    End Sub

    Public Sub UpdateData(ByVal sShapeFullName As String)
        m_ShapeFullName = sShapeFullName
    End Sub

    Public Property BeMovedShape() As RptShapeBase
        Get
            Return m_ResizeItem
        End Get
        Set(ByVal Value As RptShapeBase)
            ' Assigning the current shape again returns early, so the stored starting rectangle is
            ' not read again partway through a drag.
            If Value Is m_ResizeItem Then Exit Property

            m_ResizeItem = Value
            m_OldClientRect = m_ResizeItem.GetClientRect
        End Set
    End Property

    ''' <summary>
    ''' Returns True only when Top reads back different from its old value, so a setter that keeps
    ''' the old value yields False.
    ''' </summary>
    Private Function ChangeTop(ByVal NewY As Integer) As Boolean
        Dim nOld As Integer
        nOld = m_ResizeItem.Top
        m_ResizeItem.Top = NewY
        Return m_ResizeItem.Top <> nOld
    End Function

    Private Function ChangeLeft(ByVal NewX As Integer) As Boolean
        Dim nOld As Integer
        nOld = m_ResizeItem.Left
        m_ResizeItem.Left = NewX
        Return Not (m_ResizeItem.Left = nOld)
    End Function

    Public Overrides Sub MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' A right press abandons the gesture. Both this operation and the manager are reset, which
        ' also disarms the manager, and no shape is created.
        If e.Button = MouseButtons.Right Then  'Right not start or process.
            Reset()
            MouseOPManager.Reset()
            Exit Sub
        End If

        '获取容器:
        Dim oCurPage As RptContainerBase
        Dim oContainer As RptContainerBase
        Dim oShapeBase As RptShapeBase = Nothing

        oCurPage = Root.ActivePage
        ' The container is found from the press location. When none is found the method leaves
        ' before m_MouseDownPt is set, so the moves that follow do nothing.
        oContainer = oCurPage.FindTopLevelContainer(e.Location)

        If oContainer Is Nothing Then Exit Sub
        ' The container switch, insertion and selection all happen between BeginUpdate and
        ' EndUpdate, so they show up as one update.
        Root.BeginUpdate()
        Root.ActivePage.ActiveContainer = oContainer
        oShapeBase = MouseOPManager.ShapeCreator.CreateShape(m_ShapeFullName, True)
        If oShapeBase Is Nothing = False Then
            Dim ptClient As Point = oContainer.PointToClient(e.Location)
            ' Places the new shape at the click point in container coordinates with a 4-unit
            ' extent; that rectangle becomes the starting size for the drag.
            oShapeBase.SetBoundsLRTB(ptClient.X, ptClient.Y, ptClient.X + 4, ptClient.Y + 4)

            ' The item returned by the list's Add, rather than oShapeBase, is the one that is
            ' selected and then resized.
            m_ResizeItem = oContainer.ShapeList.Add(oShapeBase)
            Root.ActivePage.SelectedItem = m_ResizeItem
            m_OldClientRect = (m_ResizeItem.GetClientRect)
        End If
        m_MouseDownPt = e.Location
        Root.EndUpdate(False)
    End Sub

    Public Overrides Sub MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        Root.UpdateCursor(CreateShapeCursor)
        If m_MouseDownPt.IsEmpty OrElse m_ResizeItem Is Nothing Then Exit Sub

        Dim NewWidth As Integer
        Dim NewHeight As Integer

        ' Example: a press at (100,100) with the pointer now at (130,120) gives NewWidth 30 and
        ' NewHeight 20, so a starting width of 4 becomes 34. The distance is always measured from
        ' the press point, so successive moves replace the size instead of adding to it.
        NewWidth = e.Location.X - m_MouseDownPt.X
        NewHeight = e.Location.Y - m_MouseDownPt.Y

        Root.BeginUpdate()

        ' Lines and connectors take the sum without a minimum check, so dragging up or left of the
        ' press point produces a negative width or height.
        If m_ResizeItem.Type2 = NetRptShapeType.IsLine OrElse m_ResizeItem.Type2 = NetRptShapeType.IsConnector Then   '线条类型:
            m_ResizeItem.Width = m_OldClientRect.Width + NewWidth
            m_ResizeItem.Height = m_OldClientRect.Height + NewHeight
        Else    '非线条类型:
            ' Other shapes ignore a size below their minimum on that axis and keep the last
            ' accepted value.
            If m_OldClientRect.Width + NewWidth >= m_ResizeItem.GetMinWidth Then m_ResizeItem.Width = m_OldClientRect.Width + NewWidth

            If m_OldClientRect.Height + NewHeight >= m_ResizeItem.GetMinHeight Then m_ResizeItem.Height = m_OldClientRect.Height + NewHeight
        End If

        ' While a connector is being stretched, its parent container is hit-tested at the current
        ' pointer location.
        If m_ResizeItem.HasParent AndAlso m_ResizeItem.IsConnector Then
            m_ResizeItem.ParentContainer.HitTest(e.Location)
        End If

        Root.EndUpdate(True)
    End Sub

    Public Overrides Sub MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        If Not m_ResizeItem Is Nothing Then
            ' A new connector is bound at both ends. The start goes to the shape under its
            ' Location and the end to the shape under its bottom-right corner, and each search
            ' leaves out the connector itself. The press and release points are passed along with
            ' them.
            If m_ResizeItem.Type2 = NetRptShapeType.IsConnector Then
                Dim oConnector As RptConnector
                oConnector = m_ResizeItem
                Dim EndPt As New Point(oConnector.Right, oConnector.Bottom)

                Dim oShapeCol As RptShapeList
                oShapeCol = oConnector.ParentContainer.ShapeList
                oConnector.SetStartConnControl(oShapeCol.FindByClientPointExclude(oConnector.Location, m_ResizeItem), MouseDownPt)
                oConnector.SetEndConnControl(oShapeCol.FindByClientPointExclude(EndPt, m_ResizeItem), e.Location)
                oShapeCol = Nothing
            End If

            m_OldClientRect = (m_ResizeItem.GetClientRect)
        Else
            m_OldClientRect = Rectangle.Empty
        End If

        ' Clearing the press point makes later moves without a new press do nothing.
        m_MouseDownPt = Point.Empty
        m_ShapeFullName = ""
        Root.RestoreCursor()
    End Sub

    ''' <summary>
    ''' Moves the shape to a screen point. The point is converted to the parent's client
    ''' coordinates, passed through the parent's AdjustLocation, and the shape repaints only if its
    ''' location actually changed. A shape without a parent is left alone.
    ''' </summary>
    Private Sub ChangeShapeLocation(ByVal NewScreenPT As Point)
        If m_ResizeItem Is Nothing OrElse m_ResizeItem.HasParent = False Then Exit Sub

        Dim CurRect As Rectangle
        Dim ptOld As Point

        CurRect = m_ResizeItem.GetClientRect
        ptOld = CurRect.Location

        Dim ClientPT As Point
        ClientPT = m_ResizeItem.ParentContainer.PointToClient(NewScreenPT)
        ClientPT = m_ResizeItem.ParentContainer.AdjustLocation(m_ResizeItem, ClientPT)
    
        m_ResizeItem.Left = ClientPT.X
        m_ResizeItem.Top = ClientPT.Y

        CurRect = m_ResizeItem.GetClientRect
        If Not ptOld.Equals(CurRect.Location) Then
            m_ResizeItem.RefreshMe()
        End If
    End Sub

    ''' <summary>
    ''' Same as the overload above but works from a client offset. Example: Location (10,10) with
    ''' offset (5,-3) asks AdjustLocation for (15,7).
    ''' </summary>
    Private Sub ChangeShapeLocation(ByVal ClientOffsetX As Integer, ByVal ClientOffsetY As Integer)
        If m_ResizeItem Is Nothing OrElse m_ResizeItem.HasParent = False Then Exit Sub

        Dim CurRect As Rectangle
        Dim ptOld As Point

        ptOld = m_ResizeItem.Location

        Dim ptNew As Point = ptOld
        ptNew.Offset(ClientOffsetX, ClientOffsetY)
        ptNew = m_ResizeItem.ParentContainer.AdjustLocation(m_ResizeItem, ptNew)
        m_ResizeItem.Location = ptNew

        CurRect = m_ResizeItem.GetClientRect
        If Not ptOld.Equals(CurRect.Location) Then
            m_ResizeItem.RefreshMe()
        End If
    End Sub

    ''' <summary>
    ''' Cross cursor, set by MouseMove on every move while this operation is armed.
    ''' </summary>
    Public Shared Function CreateShapeCursor() As Cursor
        Return Cursors.Cross
    End Function

    Public Overrides ReadOnly Property OPShape() As RptShapeBase
        Get
            Return m_ResizeItem
        End Get
    End Property

End Class
End Namespace
