' Drags the current selection. The shape given through UpdateData or BeMovedShape follows the
' pointer, and every other selected shape shifts by the same client offset. MouseMove repositions
' the selection between BeginUpdate and EndUpdate whenever the pointer has moved away from the
' press point. MouseUp places the selection at the release point, rebinds the ends of selected
' connectors and raises the root's location-changed events if the shape moved, then clears its
' press state. The press point comes from the inherited MouseDownPt, and nothing moves while it is
' empty.
Imports System.Windows.Forms
Imports System.Drawing

Namespace lbDrawEngine.dorteVel.Shapes
Public Class RptMouseMoveShape

    Inherits RptMouseOPBase
    ''' <summary>
    ''' The shape that follows the pointer directly; the rest of the selection moves relative to it.
    ''' </summary>
    Private m_BeMovedItem As RptShapeBase


    ''' <summary>
    ''' Location of the moved shape when it was handed over; it is set again from the shape's client
    ''' rectangle on MouseUp.
    ''' </summary>
    Private m_MouseDownLocation As Point
    Private m_OldPoint As Point = Point.Empty         '鼠标的Screen原始坐标
    ''' <summary>
    ''' Subtracted from every pointer point before it is passed to ChangeSelectionLocation.
    ''' </summary>
    Private m_MouseOffsetPoint As Point = Point.Empty '移动开始的位置坐标：用于移动操作时的计算。

    ''' <summary>
    ''' Compared with the final Location in MouseUp; the location events are raised only when the
    ''' two differ.
    ''' </summary>
    Private m_OldShapeLocation As Point '移动前的图形位置:


    Public Sub New(ByVal oMouseOPManager As RptMouseOPManager)
        MyBase.New(oMouseOPManager)
    End Sub

    ''' <summary>
    ''' The argument must not be Nothing, because its Location is read straight away.
    ''' </summary>
    Public Sub UpdateData(ByVal oMoveItem As RptShapeBase)
        m_BeMovedItem = oMoveItem
        m_MouseDownLocation = oMoveItem.Location
    End Sub

    Public Property BeMovedShape() As RptShapeBase
        Get
            Return m_BeMovedItem
        End Get
        Set(ByVal Value As RptShapeBase)
            ' Reassigning the same shape keeps the stored start location.
            If Value Is m_BeMovedItem Then Exit Property

            m_BeMovedItem = Value
            m_MouseDownLocation = m_BeMovedItem.GetClientRect.Location
        End Set
    End Property


    ''' <summary>
    ''' Returns True only when Top reads back different from before the assignment.
    ''' </summary>
    Private Function ChangeTop(ByVal NewY As Integer) As Boolean
        Dim nOld As Integer
        nOld = m_BeMovedItem.Top
        m_BeMovedItem.Top = NewY
        Return m_BeMovedItem.Top <> nOld
    End Function

    Private Function ChangeLeft(ByVal NewX As Integer) As Boolean
        Dim nOld As Integer
        nOld = m_BeMovedItem.Left
        m_BeMovedItem.Left = NewX
        Return Not (m_BeMovedItem.Left = nOld)
    End Function

    Public Overrides Sub MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' Handles only a left-button drag that has a recorded press and a shape to move; anything
        ' else just restores the cursor.
        If e.Button = MouseButtons.Left AndAlso Not MouseDownPt.IsEmpty AndAlso Not m_BeMovedItem Is Nothing Then
            Root.UpdateCursor(MouseMoveCursor)
            Dim NewPoint As Point = e.Location

            '防止重复执行相同操作:
            If Not m_OldPoint.Equals(e.Location) Then
                Dim nX, nY As Integer
                ' Example: a press at (100,50) with the pointer at (110,55) gives (10,5), so the
                ' selection is repositioned. Coming back to (100,50) gives (0,0), so nothing moves
                ' even though the point differs from the previous event.
                nX = e.Location.X - MouseDownPt.X
                nY = e.Location.Y - MouseDownPt.Y

                If Math.Abs(nX) > 0 OrElse Math.Abs(nY) > 0 Then
                    NewPoint.Offset(-m_MouseOffsetPoint.X, -m_MouseOffsetPoint.Y)
                    Root.BeginUpdate()
                    ChangeSelectionLocation(NewPoint)
                    Root.EndUpdate(True)
                End If
                ' Recorded even when nothing moved, so the same point arriving again is skipped.
                m_OldPoint = e.Location
            End If

            ' Runs on every left-button move, including repeated points skipped above, and
            ' hit-tests at the offset-adjusted pointer point.
            If m_BeMovedItem.HasParent AndAlso m_BeMovedItem.IsConnector Then
                m_BeMovedItem.ParentContainer.HitTest(NewPoint)
            End If

        Else
            MouseOPManager.RestoreCursor()
        End If
    End Sub

    Public Overrides Sub MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)

        If Not MouseDownPt.IsEmpty AndAlso Not m_BeMovedItem Is Nothing Then
            '鼠标开时位置：
            Dim nX, nY As Integer
            nX = e.Location.X - MouseDownPt.X
            nY = e.Location.Y - MouseDownPt.Y
            ' A release at the press point counts as a click: nothing moves and no events are
            ' raised.
            If Math.Abs(nX) > 0 OrElse Math.Abs(nY) > 0 Then
                Dim ptNew As Point
                ptNew = e.Location
                ptNew.Offset(-m_MouseOffsetPoint.X, -m_MouseOffsetPoint.Y)
                Root.BeginUpdate()
                ChangeSelectionLocation(ptNew)
                ' Connectors are rebound after the final placement, so they attach to whatever now
                ' lies under their ends.
                UpdateConnectedShapes()

                Root.EndUpdate(False)

                '触发事件：
                If Object.Equals(m_OldShapeLocation, m_BeMovedItem.Location) = False Then
                    Dim oMoveArgs As New RptShapeLocationArgs(m_BeMovedItem, m_OldShapeLocation)
                    Root.OnShapeLocationChanged(oMoveArgs)
                    Root.OnShapeLocationChangedEnd(oMoveArgs)
                End If
            End If
        End If

        ' For a list shape the release is forwarded to the shape itself, whether or not anything
        ' moved.
        If Not m_BeMovedItem Is Nothing AndAlso m_BeMovedItem.Type2 = NetRptShapeType.IsList Then
            '把控制按钮的MouseUp与列表的Mouse事件分离(Selection没有列表的影响)
            m_BeMovedItem.OnMouseUp(sender, e)
        End If

        m_MouseDownPt = Point.Empty
        m_OldPoint = Point.Empty

        If Not m_BeMovedItem Is Nothing Then
            ' The shape's current location becomes the start for the next drag.
            m_MouseDownLocation = m_BeMovedItem.GetClientRect.Location
        Else
            m_MouseDownLocation = Point.Empty
        End If
        Root.RestoreCursor()
    End Sub

    Public Overrides Sub DragDrop(ByVal sender As Object, ByVal e As DragEventArgs)
        ' Only a text drop repositions the selection, using e.X and e.Y as the new screen point.
        If e.Data.GetDataPresent(DataFormats.Text) Then
            Dim ptNew As New Point(e.X, e.Y)
            Dim ptScreen As Point = ptNew
            Dim sReID As String = e.Data.GetData(DataFormats.Text).ToString
            ChangeSelectionLocation(ptScreen)
        End If
        Root.RestoreCursor()
    End Sub

    ''' <summary>
    ''' Puts the moved shape at the screen point and shifts the rest of the selection by the same
    ''' client offset; each target goes through its own parent's AdjustLocation. Example: the moved
    ''' shape is at (20,30) and the point converts to (35,40) in its parent, so the offset is
    ''' (15,10), and another selected shape at (60,70) is asked to go to (75,80). Entries that are
    ''' Nothing or have no parent are skipped.
    ''' </summary>
    Private Sub ChangeSelectionLocation(ByVal NewScreenPT As Point)
        Dim OldPx As Point
        Dim NewPt As Point

        Dim oSelection As RptSelection
        oSelection = Root.ActivePage.Selection

        If m_BeMovedItem Is Nothing Then Exit Sub

        Dim Rect1 As Rectangle
        Rect1 = m_BeMovedItem.GetClientRect
        OldPx = Rect1.Location

        Dim TempScreenPT As Point
        TempScreenPT = m_BeMovedItem.ParentContainer.PointToClient(NewScreenPT)

        Dim ClientOffset As Point
        ClientOffset = New Point(TempScreenPT.X - OldPx.X, TempScreenPT.Y - OldPx.Y)

        Dim oSP As RptShapeBase
        Dim i As Integer

        For i = 0 To oSelection.Count - 1
            oSP = oSelection.Item(i)

            If oSP Is Nothing OrElse oSP.HasParent = False Then Continue For

            Rect1 = oSP.GetClientRect
            OldPx = Rect1.Location
            If oSP Is m_BeMovedItem Then
                TempScreenPT = oSP.ParentContainer.PointToClient(NewScreenPT)
            Else
                TempScreenPT = OldPx
                TempScreenPT.Offset(ClientOffset.X, ClientOffset.Y)
            End If

            ' The location set is whatever AdjustLocation returns, which need not equal the
            ' requested point, so shapes can end up with different offsets.
            NewPt = oSP.ParentContainer.AdjustLocation(oSP, TempScreenPT)
            oSP.Location = NewPt
        Next
        oSelection = Nothing
    End Sub

    ''' <summary>
    ''' For each selected connector, looks up the shapes under its start (Location) and end (Right,
    ''' Bottom) in its parent's list, leaving out the connector itself, and binds both ends in one
    ''' call. Selected shapes that are not connectors are skipped.
    ''' </summary>
    Private Sub UpdateConnectedShapes()
        Dim oSelection As RptSelection
        oSelection = Root.ActivePage.Selection

        Dim oSP As RptShapeBase

        Dim i As Integer
        For i = 0 To oSelection.Count - 1
            oSP = oSelection.Item(i)
            If oSP Is Nothing OrElse oSP.Type2 <> NetRptShapeType.IsConnector Then Continue For

            Dim oConnector As RptConnector
            oConnector = oSP
            Dim EndPt As New Point(oConnector.Right, oConnector.Bottom)

            Dim oShapeCol As RptShapeList
            oShapeCol = oConnector.ParentContainer.ShapeList
            oConnector.F_SetConnectedControl(oShapeCol.FindByClientPointExclude(oConnector.Location, oSP), oShapeCol.FindByClientPointExclude(EndPt, oSP))
            oShapeCol = Nothing
        Next
        oSelection = Nothing
    End Sub

    Public Shared Function MouseMoveCursor() As Cursor
        Return CursorManager.MoveShapeACursor
    End Function

    Public Overrides ReadOnly Property OPShape() As RptShapeBase
        Get
            Return m_BeMovedItem
        End Get
    End Property

End Class
End Namespace
