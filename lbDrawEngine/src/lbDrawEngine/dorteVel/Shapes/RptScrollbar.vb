' Draws and drives a scroll bar that sits inside a report shape as a locked part, keeping an
' integer Value in a Minimum..Maximum range where the thumb covers one LargeChange. OnPaint and
' the mouse handlers use the same geometry helpers. The button size comes from the bar's cross
' dimension. The thumb rectangle and the pixel-to-value conversion both use the track length left
' after the two buttons and a 4-pixel gap. Every change made by the mouse goes through the Value
' setter, which clamps the value, raises the changing and changed events and asks the root to
' repaint. A thumb drag starts in OnMouseDown, is followed in OnMouseMove and ends in OnMouseUp
' through the shared drag points.
Option Strict Off
Option Explicit On 
Imports System.Drawing
Imports lbDrawEngine.Enums
Imports System.Windows.Forms
Imports lbDrawEngine.elriRel

Namespace lbDrawEngine.dorteVel.Shapes
Partial Public Class RptScrollBar
    Inherits RptShapePart


    ''' <summary>
    ''' Raised after Value is stored, only while the bar is Visible, and carries the old and new
    ''' values.
    ''' </summary>
    Public Event ValueChanged(ByVal sender As Object, ByVal e As RptValueChangedArgs)
    ''' <summary>
    ''' Raised before Value is stored, only while Visible; setting Cancel on the arguments leaves
    ''' Value unchanged and suppresses ValueChanged.
    ''' </summary>
    Public Event ValueChanging(ByVal sender As Object, ByVal e As RptValueChangingArgs)

    '==============================================================================
    Public Enum SBOriention As Byte
        H = 0
        V = 1
    End Enum

    Private m_Value As Int32
    Private m_Minimum As Int32
    Private m_Maximum As Int32
    Private m_LargeChange As Int32
    Private m_SmallChange As Int32
    Private m_Oriention As SBOriention

    '==============================================================================
    Private Const c_BorderSep As Int32 = 1

    Private m_Actived As Boolean
    ''' <summary>
    ''' Records which area the last mouse-down hit: 0 none, 1 left/up button, 2 right/down button, 3
    ''' thumb.
    ''' </summary>
    Private m_MouseInButtonIdx As Int32

    '==============================================================================
    Public Property Minimum() As Int32
        Get
            Return m_Minimum
        End Get
        Set(ByVal nValue As Int32)
            ' Changing Minimum, Maximum or SmallChange does not re-clamp the current Value, raise
            ' events or repaint.
            If m_Minimum = nValue Then Return
            m_Minimum = nValue
        End Set
    End Property
    Public Property Maximum() As Int32
        Get
            Return m_Maximum
        End Get
        Set(ByVal nValue As Int32)
            If m_Maximum = nValue Then Return
            m_Maximum = nValue
        End Set
    End Property
    Public Property LargeChange() As Int32
        Get
            Return m_LargeChange
        End Get
        Set(ByVal nValue As Int32)
            ' Zero and negative pages become 1, so the thumb size and GetMaxAllowValue always rest
            ' on a page of at least 1.
            If nValue < 1 Then nValue = 1
            If m_LargeChange <> nValue Then
                m_LargeChange = nValue
            End If
        End Set
    End Property
    Public Property SmallChange() As Int32
        Get
            Return m_SmallChange
        End Get
        Set(ByVal nValue As Int32)
            If m_SmallChange = nValue Then Return
            m_SmallChange = nValue
        End Set
    End Property
    Public Property Value() As Int32
        Get
            Return m_Value
        End Get
        Set(ByVal nValue As Int32)
            Dim e As RptValueChangedArgs
            Dim eChanging As RptValueChangingArgs

            ' Clamps in order: below Minimum goes to Minimum, then above Maximum - LargeChange
            ' goes down to that, and the upper clamp is applied last. Example with 0..100 and
            ' LargeChange 10: 95 becomes 90 and -5 becomes 0.
            If nValue < m_Minimum Then nValue = m_Minimum
            If nValue > m_Maximum - m_LargeChange Then nValue = m_Maximum - m_LargeChange

            ' A value equal to the current one after clamping raises nothing.
            If m_Value <> nValue Then
                ' While hidden, the new value is stored silently, with no events and no repaint.
                If Visible Then
                    eChanging = New RptValueChangingArgs(m_Value, nValue)
                    RaiseEvent ValueChanging(Me, eChanging)
                    If eChanging.Cancel Then Exit Property
                End If

                e = New RptValueChangedArgs(m_Value, nValue)
                m_Value = nValue 'Assign

                If Visible Then
                    RaiseEvent ValueChanged(Me, e)

                    ' Repaints the root only when the bar has a parent and the root is not inside
                    ' a BeginUpdate batch.
                    If HasParent() AndAlso Me.Root.IsUpdating() = False Then Me.Root.RefreshMe()
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The largest Value allowed, so that Value + LargeChange does not pass Maximum; 90 with the
    ''' default 0..100 range and a page of 10.
    ''' </summary>
    Public Function GetMaxAllowValue() As Integer
        Return m_Maximum - m_LargeChange
    End Function

    '==============================================================================
    Private m_MouseDownPt, m_MouseMovePt As Point

    Public Sub New(ByVal oRoot As IRoot, ByVal bAllowID As Boolean)
        MyBase.New(oRoot, bAllowID)

        m_Value = 0
        m_Minimum = 0
        m_Maximum = 0
        m_LargeChange = 1
        m_SmallChange = 1
        m_Oriention = SBOriention.H
        m_Actived = True
        m_MouseInButtonIdx = 0

        m_MouseDownPt = Point.Empty
        m_MouseMovePt = Point.Empty

        ' These assignments override the first group, leaving a 0..100 range, a page of 10 and
        ' Value 10; SmallChange stays 1.
        m_Minimum = 0
        m_Maximum = 100
        m_LargeChange = 10
        m_Value = 10

        ' SetConstProperties then switches the orientation to V, so a new bar is vertical.
        Call SetConstProperties()
    End Sub
    ''' <summary>
    ''' Sets the part's shape type and locks it against moving, selecting, resizing, deleting,
    ''' children and editing. It also sets gray and black colours and vertical orientation inside
    ''' one root update batch. Both the constructor and Read call it.
    ''' </summary>
    Private Sub SetConstProperties()
        With Me.Root
            .BeginUpdate()

            m_Type1 = NetRptShapeTypeA.PartOfShape
            F_SetShapeType(NetRptShapeType.ScrollBar)
            Me.CanDelete = False

            Me.CanMove = False
            Me.CanSelect = False
            Me.CanResize = False
            Me.CanAddChild = False
            Me.ReadOnly = True

            Me.Style.Interior.Color = Color.LightGray
            F_SetOriention(SBOriention.V)

            With Me.Style
                .ForeColor = Color.Black
                .LeftBorder.Color = Color.Black
                .TopBorder.Color = .LeftBorder.Color
                .RightBorder.Color = .LeftBorder.Color
                .BottomBorder.Color = .LeftBorder.Color
            End With

            .EndUpdate(False)
        End With
    End Sub
    ''' <summary>
    ''' Only stores the orientation; every geometry helper reads m_Oriention, so the new layout
    ''' takes effect on the next paint or mouse event.
    ''' </summary>
    Friend Sub F_SetOriention(ByVal eOriention As SBOriention)
        m_Oriention = eOriention
    End Sub
    Public ReadOnly Property Oriention() As SBOriention
        Get
            Return m_Oriention
        End Get
    End Property

    ''' <summary>
    ''' Paints the background, two buttons with arrow polygons and a rounded thumb inside
    ''' e.DrawingRect. Me.Style serves as a scratch brush whose interior colour changes for each
    ''' part, so the style keeps LightYellow after painting until the next paint resets it.
    ''' </summary>
    Public Overrides Sub OnPaint(ByVal sender As Object, ByVal e As ReportDrawArgs)
        Dim rect As Rectangle
        Dim rectLeftUp As Rectangle
        Dim rectRightDown As Rectangle
        rect = e.DrawingRect
        rectLeftUp = GetLeft_UpButtonRect(rect)
        rectRightDown = GetRight_BottomButtonRect(rect)

        ' Brings Value back under GetMaxAllowValue through the setter before the thumb is placed,
        ' which can raise the value events while painting.
        If Me.Value > Me.GetMaxAllowValue() Then Me.Value = Me.GetMaxAllowValue()
        Dim rectThumb As Rectangle = Me.GetScrollBlockRect(rect)

        Dim pen As Pen = Pens.Red
        Dim g As elriRel.Style = Me.Style
        With e.ExtendedDrawing
            ' The background turns LightBlue while the mouse is over the bar.
            If Me.MouseHitTesting = True Then
                g.Interior.Color = Color.LightBlue
            Else
                g.Interior.Color = Color.LightGray
            End If
            .FillRect(e, rect, Style.Interior)

            g.Interior.Color = g.ForeColor
            If m_Oriention = SBOriention.H Then
                ' Button outlines are drawn only while m_Actived is set; the arrow shapes are
                ' always drawn.
                If m_Actived Then .DrawRectangle(e, rectLeftUp, g)
                .PaintPolygon(e, GetScrollBtnPts(rectLeftUp, ScrollButton.Left), g)
                If m_Actived Then .DrawRectangle(e, rectRightDown, g)
                .PaintPolygon(e, GetScrollBtnPts(rectRightDown, ScrollButton.Right), g)
                g.Interior.Color = Color.LightYellow
                .PaintRoundedRect(e, g, rectThumb, 3, "")
            Else
                If m_Actived Then .DrawRectangle(e, rectLeftUp, g)
                .PaintPolygon(e, GetScrollBtnPts(rectLeftUp, ScrollButton.Up), g)
                If m_Actived Then .DrawRectangle(e, rectRightDown, g)
                .PaintPolygon(e, GetScrollBtnPts(rectRightDown, ScrollButton.Down), g)
                g.Interior.Color = Color.LightYellow
                .PaintRoundedRect(e, g, rectThumb, 3, "")
            End If
        End With
    End Sub
    ''' <summary>
    ''' Both buttons are squares whose side is the bar's cross dimension minus 2; the first sits at
    ''' the rect's top-left corner.
    ''' </summary>
    Private Function GetLeft_UpButtonRect(ByVal rect As Rectangle) As Rectangle
        Dim nButtonWH As Int32
        nButtonWH = GetButtonWH(rect)
        GetLeft_UpButtonRect = New System.Drawing.Rectangle(rect.X, rect.Y, nButtonWH, nButtonWH)
    End Function
    ''' <summary>
    ''' The second button ends one pixel short of the far edge: at Right - 1 - size when horizontal,
    ''' at Bottom - size - 1 when vertical.
    ''' </summary>
    Private Function GetRight_BottomButtonRect(ByVal rect As Rectangle) As Rectangle
        Dim nButtonWH As Int32
        nButtonWH = GetButtonWH(rect)
        If m_Oriention = SBOriention.H Then
            GetRight_BottomButtonRect = New System.Drawing.Rectangle(rect.Right - 1 - nButtonWH, rect.Top, nButtonWH, nButtonWH)
        Else
            GetRight_BottomButtonRect = New System.Drawing.Rectangle(rect.Left, rect.Bottom - nButtonWH - 1, nButtonWH, nButtonWH)
        End If
    End Function
    Private Function GetButtonWH(ByVal rcScreen As Rectangle) As Int32
        If m_Oriention = SBOriention.H Then
            Return rcScreen.Height - 2
        Else
            Return rcScreen.Width - 2
        End If
    End Function
    ''' <summary>
    ''' Thumb start = track start (button plus 2 pixels) + (Value - Minimum)/(Maximum - Minimum) of
    ''' the track. Thumb length = LargeChange/(Maximum - Minimum) of the track, but never less than
    ''' 0.66 of the button size. Example for a vertical 18x200 bar: the button is 16 and the track
    ''' is 200-32-4 = 164. Value 10 in 0..100 then gives offset 16 and length 16, so the thumb is
    ''' (X, Y+34, 16, 15).
    ''' </summary>
    Private Function GetScrollBlockRect(ByVal rect As Rectangle) As Rectangle
        Dim nButtonWH As Int32
        nButtonWH = GetButtonWH(rect)


        If (m_Oriention = SBOriention.H) Then
            ' Horizontal 
            Dim nScrollWidth As Int32  ' 滚动条总长
            Dim nValWidth As Int32      ' 滚动块值的长度及总长　

            Dim nLargeChange As Int32
            Dim nScrollPosLeftX As Int32     ' 滚动块的开始位置

            nScrollWidth = rect.Width - nButtonWH * 2 - 4
            ' The offset is (Value - Minimum) / (Maximum - Minimum) of the track. A zero range gives 0 through
            ' SafeDiv. The Double result rounds when stored in Int32.
            nValWidth = SafeDiv(m_Value - m_Minimum, m_Maximum - m_Minimum) * nScrollWidth
            nLargeChange = SafeDiv(m_LargeChange, m_Maximum - m_Minimum) * nScrollWidth
            ' Keeps a small page from shrinking the thumb to nothing; e.g. LargeChange 1 in
            ' 0..1000 gives 0 pixels, which is raised to 16*0.66 = 10.56 and stored as 11.
            If nLargeChange < nButtonWH * 0.66 Then
                nLargeChange = nButtonWH * 0.66
            End If

            nScrollPosLeftX = (rect.X + nButtonWH + 2) + nValWidth
            ' Pulls the thumb back so its end does not overlap the far button.
            If nScrollPosLeftX + nLargeChange > (rect.Right - nButtonWH - 1) Then
                nScrollPosLeftX = (rect.Right - nButtonWH - 1) - nLargeChange
            End If

            Return New Rectangle(nScrollPosLeftX, rect.Y, (nLargeChange) - 1, nButtonWH)

        Else
            ' Vertical 
            Dim nScrollHeight As Int32
            Dim nValHeight As Int32      ' 滚动块值的长度及总长　

            Dim nLargeChange As Int32
            Dim nScrollPosTopY As Int32     ' 滚动块的开始位置

            nScrollHeight = rect.Height - nButtonWH * 2 - 4
            nValHeight = SafeDiv(m_Value - m_Minimum, m_Maximum - m_Minimum) * nScrollHeight
            nLargeChange = SafeDiv(m_LargeChange, m_Maximum - m_Minimum) * nScrollHeight
            If nLargeChange < nButtonWH * 0.66 Then
                nLargeChange = nButtonWH * 0.66
            End If

            nScrollPosTopY = (rect.Y + nButtonWH + 2) + nValHeight

            If nScrollPosTopY + nLargeChange > (rect.Bottom - nButtonWH - 1) Then
                nScrollPosTopY = (rect.Bottom - nButtonWH - 1) - nLargeChange
            End If

            Return New Rectangle(rect.X, nScrollPosTopY, (nButtonWH), (nLargeChange) - 1)

        End If
    End Function
    ''' <summary>
    ''' Converts a pixel distance along the track into a value delta: distance / track length *
    ''' (Maximum - Minimum), the inverse of the thumb placement. Example: a track of 164 and a
    ''' distance of 41 give 0.25 * 100 = 25. A zero-length track gives 0.
    ''' </summary>
    Private Function GetScrollValueDiff(ByVal rect As Rectangle, ByVal nXYDiff As Int32) As Int32
        Dim nValue As Int32 = 0
        Dim nButtonWH As Int32 'Height, Width 
        ' (消息位置在Rect矩形中的偏移量 -> 滚动值 的增量 = (消息位置 / 总变化范围　) * (最大值- 最小值)
        nButtonWH = GetButtonWH(rect)
        If (m_Oriention = SBOriention.H) Then
            ' Horizontal 

            Dim nScrollWidth As Double
            nScrollWidth = rect.Width - nButtonWH * 2 - 4
            nValue = SafeDiv(nXYDiff, nScrollWidth) * (m_Maximum - m_Minimum)
        Else
            ' Vertical 
            Dim nScrollHeight As Double
            nScrollHeight = rect.Height - nButtonWH * 2 - 4
            nValue = SafeDiv(nXYDiff, nScrollHeight) * (m_Maximum - m_Minimum)
        End If


        Return nValue
    End Function
    ''' <summary>
    ''' Returns 0 instead of dividing by zero, so an empty range or track yields position 0 and
    ''' delta 0.
    ''' </summary>
    Private Function SafeDiv(ByVal A As Double, ByVal B As Double) As Double
        If B = 0 Then
            Return 0
        End If

        Return A / B
    End Function

    ''' <summary>
    ''' The field order must match Read: base data, then Value, Minimum, Maximum, LargeChange and
    ''' SmallChange as Int32, then the orientation as one byte.
    ''' </summary>
    Public Overrides Sub Write(ByVal wt As System.IO.BinaryWriter)
        MyBase.Write(wt)
        wt.Write(m_Value)
        wt.Write(m_Minimum)
        wt.Write(m_Maximum)
        wt.Write(m_LargeChange)
        wt.Write(m_SmallChange)
        wt.Write(CByte(m_Oriention))
    End Sub
    Public Overrides Sub Read(ByVal rd As System.IO.BinaryReader)
        MyBase.Read(rd)
        ' Reads straight into the fields and bypasses the setters, so loading does no clamping and
        ' raises no events.
        m_Value = rd.ReadInt32
        m_Minimum = rd.ReadInt32
        m_Maximum = rd.ReadInt32
        m_LargeChange = rd.ReadInt32
        m_SmallChange = rd.ReadInt32
        m_Oriention = rd.ReadByte() '  OutIn, Horizontal

        '==
        Call SetConstProperties()
    End Sub

    ''' <summary>
    ''' Hit-tests in the parent container's client coordinates in this order: first button, second
    ''' button, thumb. A button click moves Value by SmallChange, a thumb hit starts a drag, and any
    ''' other point inside the bar jumps Value to the clicked position.
    ''' </summary>
    Public Overrides Sub OnMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim ptMouse As Point
        Dim rectTmp As Rectangle
        Dim nMouseInButtonIdx As Int32
        Dim nButtonWH As Int32
        ' m_ClientRect is tested against this converted point, so both must be in the container's
        ' client space.
        ptMouse = Me.ParentContainer.PointToClient(e.Location)

        nMouseInButtonIdx = 0
        rectTmp = GetLeft_UpButtonRect(Me.m_ClientRect)
        If rectTmp.Contains(ptMouse) Then
            nMouseInButtonIdx = 1
        Else
            rectTmp = GetRight_BottomButtonRect(Me.m_ClientRect)
            If rectTmp.Contains(ptMouse) Then
                nMouseInButtonIdx = 2
            Else
                rectTmp = GetScrollBlockRect(Me.m_ClientRect)
                If rectTmp.Contains(ptMouse) Then nMouseInButtonIdx = 3
            End If
        End If

        If nMouseInButtonIdx <> m_MouseInButtonIdx Then m_MouseInButtonIdx = nMouseInButtonIdx
        If nMouseInButtonIdx > 0 Then
            Select Case nMouseInButtonIdx
                Case 1 ' LEFT | UP
                    Me.Value = Me.Value - Me.SmallChange
                Case 2 ' RIGHT | DOWN
                    Me.Value = Me.Value + Me.SmallChange
                Case 3
                    Dim oPage As RptPage
                    oPage = Me.ParentPage()
                    If oPage IsNot Nothing Then
                        ' The drag baseline stays in the raw event coordinates, the same space
                        ' OnMouseMove reads, so the deltas need no conversion.
                        m_MouseDownPt = e.Location
                        m_MouseMovePt = m_MouseDownPt
                        oPage.CreateMouseScrollSign(Me)
                    End If
            End Select
        Else
            If m_ClientRect.Contains(ptMouse) Then
                Dim nValueDiff As Int32
                nValueDiff = 0
                nButtonWH = GetButtonWH(Me.m_ClientRect)
                If m_Oriention = SBOriention.H Then
                    ' The offset is measured from the end of the first button. Example, vertical
                    ' with a track of 164: a click 98 pixels below the top gives 98 - 16 = 82,
                    ' then 82/164*100 = 50, so Value becomes 50 (clamped to 90 at most).
                    nValueDiff = GetScrollValueDiff(Me.m_ClientRect, ptMouse.X - Me.m_ClientRect.X - nButtonWH)
                Else
                    nValueDiff = GetScrollValueDiff(Me.m_ClientRect, ptMouse.Y - Me.m_ClientRect.Y - nButtonWH)
                End If
                Me.Value = m_Minimum + nValueDiff
            End If

        End If

    End Sub
    ''' <summary>
    ''' Acts only between a thumb mouse-down and the next mouse-up, which empties m_MouseDownPt.
    ''' </summary>
    Public Overrides Sub OnMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        If Not m_MouseDownPt.IsEmpty Then
            Dim bIsH As Boolean
            Dim nMoveDistance As Int32
            Dim nValue As Int32
            ' When the orientation is V the Y distance is used, otherwise the X distance.
            bIsH = m_Oriention = SBOriention.V


            nMoveDistance = IIf(bIsH, e.Location.Y - m_MouseMovePt.Y, e.Location.X - m_MouseMovePt.X)
            nValue = GetScrollValueDiff(m_ClientRect, nMoveDistance)
            If nValue <> 0 Then
                Me.Value = Me.Value + nValue
                ' Advances only when the delta is nonzero, so small movements accumulate.
                m_MouseMovePt = e.Location
            End If
        End If
    End Sub
    ''' <summary>
    ''' Ends any thumb drag; button and track clicks leave nothing to reset.
    ''' </summary>
    Public Overrides Sub OnMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        m_MouseDownPt = Point.Empty
    End Sub

    Public Overrides Sub OnMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDoubleClick(sender, e)
    End Sub
    ''' <summary>
    ''' The body is empty, so no selection marks are drawn around the scroll bar.
    ''' </summary>
    Public Overrides Sub PaintSelectedMarks(ByVal e As ReportDrawArgs)
    End Sub

End Class
End Namespace
