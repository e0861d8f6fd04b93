' Defines diagram connectors: lines whose two ends can attach to shapes, or to list parts inside
' class and table shapes, and whose bounds are recomputed when an attached shape moves or resizes.
' Each connector owns two RptTouchDot objects that record the attached shape, list item index and
' click offset. AutoCalcOutline turns these into endpoints by asking each attached shape for a
' touch point on the line between them, passing an RptTouchPointArgs. Subclasses change the
' geometry: messages stay horizontal, self messages form a fixed-width box, and arrow connectors
' draw a filled polygon. Read restores only stored IDs, so UpdateConnectedShapes must run after it
' to relink the attached shapes.
Option Strict On
Option Explicit On

Imports System.Drawing.Drawing2D
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.Enums
Imports lbDrawEngine
Imports lbDrawEngine.dorteVel.Maths

Namespace lbDrawEngine.dorteVel.Shapes

#Region "connector base object (virtual,line,anchor,message defined from it)"
Partial Public Class RptConnector

    Inherits RptLine
#Region "members"
    ''' <summary>
    ''' Backed by Byte, so Read and Write store the arrow type as a single byte.
    ''' </summary>
    Public Enum NetRptArrowType As Byte
        NormalArrow
        FilledArrow
        NoArrow
    End Enum

    ''' <summary>
    ''' Set by each constructor: FilledArrow here and in RptConnectorArrow, NormalArrow for messages
    ''' and virtual connectors, NoArrow for virtual anchors.
    ''' </summary>
    Protected m_ArrowType As RptConnector.NetRptArrowType
#End Region

#Region "constructor"
    ''' <summary>
    ''' Start and end attachments, created in the constructor and never replaced; Reset and
    ''' SetControl change their contents instead.
    ''' </summary>
    Protected m_StartTouchDot As RptTouchDot
    Protected m_EndTouchDot As RptTouchDot

    ''' <summary>
    ''' Stored as a byte in the inherited m_Type3 field, so any value written through
    ''' F_SetConnectorType must fit in a Byte.
    ''' </summary>
    Public ReadOnly Property ConnectorType() As NetRptConnectorType
        Get
            Return CType(m_Type3, NetRptConnectorType)
        End Get
    End Property

    Protected Sub F_SetConnectorType(ByVal eConnectorType As NetRptConnectorType)
        m_Type3 = CByte(eConnectorType)
    End Sub
#End Region

#Region "継承関数"
    ''' <summary>
    ''' Layout after the base record: one arrow-type byte, then the start dot and the end dot, each
    ''' as five Int32 values. Subclasses append their own fields after this, so the order must match
    ''' Write exactly.
    ''' </summary>
    Public Overrides Sub Read(ByVal rd As System.IO.BinaryReader)
        MyBase.Read(rd)
        m_ArrowType = CType(rd.ReadByte, NetRptArrowType)

        StartTouchDot.Read(rd)
        EndTouchDot.Read(rd)
    End Sub

    Public Overridable Function GetAllowWH() As Integer
        Return 10
    End Function

    ''' <summary>
    ''' Mirror of Read; RptTouchDot.Write recomputes the shape and part IDs from the live attached
    ''' shape before writing them.
    ''' </summary>
    Public Overrides Sub Write(ByVal wt As System.IO.BinaryWriter)
        MyBase.Write(wt)
        wt.Write(CByte(m_ArrowType))

        StartTouchDot.Write(wt)
        EndTouchDot.Write(wt)
    End Sub

    Public Overrides Function GetIconKey() As String
        Return "ConnectorIcon"
    End Function

    ''' <summary>
    ''' Relinks both ends from their stored IDs; needed after Read, which loads IDs without shape
    ''' references.
    ''' </summary>
    Public Overrides Sub UpdateConnectedShapes()
        StartTouchDot.UpdateConnectedShapes()
        EndTouchDot.UpdateConnectedShapes()
    End Sub
#End Region


#Region "property : ArrowType ,ConnectedShapeID"
    Public Property ArrowType() As RptConnector.NetRptArrowType
        Get
            Return m_ArrowType
        End Get
        Set(ByVal Value As NetRptArrowType)
            ' Redraws only when the value actually changes, so assigning the current value causes
            ' no repaint.
            If m_ArrowType <> Value Then
                m_ArrowType = Value
                RefreshMe()
            End If
        End Set
    End Property

#End Region

    '----this fun sets connected control--
    Friend Sub F_SetConnectedControl(ByVal oStartShape As RptShapeBase, ByVal oEndShape As RptShapeBase)
        ' Connects both ends in one step. Passing the connector itself for an end disconnects that
        ' end. Otherwise the connector's top-left corner (start) or bottom-right corner (end) is
        ' converted to screen coordinates and used as the click point, so ParentContainer must be
        ' set when connecting.
        Dim bEq As Boolean
        Dim tPt As Point
        Dim tPt1 As Point

        bEq = oStartShape Is Me
        If bEq Then
            StartTouchDot.Reset()
        Else
            tPt = Me.Location
            StartTouchDot.SetControl(oStartShape, ParentContainer.PointToScreen(tPt))
        End If

        bEq = oEndShape Is Me
        If bEq Then
            EndTouchDot.Reset()
        Else
            tPt1 = New Point(Me.Right, Me.Bottom)
            EndTouchDot.SetControl(oEndShape, ParentContainer.PointToScreen(tPt1))
        End If

        AutoCalcOutline()
    End Sub

    ''' <summary>
    ''' Same part and item-index lookup as RptTouchDot.GetConnControl, but it leaves every click
    ''' offset unchanged.
    ''' </summary>
    Private Function GetConnControl(ByVal oShape As RptShapeBase _
                                    , ByVal tMousePoint As Point _
                                    , ByRef rtItemIndex As Integer) As RptShapeBase
        Dim oa As RptClass
        Dim ot As RptShapeBase
        Dim tPt As Point
        Dim os As RptListForShape

        Dim ta As RptTable
        Dim [to] As RptShapeBase
        Dim tp1 As Point
        Dim tt As RptListForShape

        Dim tReturn As RptShapeBase
        tReturn = oShape

        rtItemIndex = -1

        If oShape Is Nothing Then Return tReturn

        If TypeOf oShape Is RptClass Then
            oa = CType(oShape, RptClass)
            tPt = oa.PointToClient(tMousePoint)
            ot = oa.FindTopLevelPart(tMousePoint)
            If Not ot Is Nothing Then
                os = CType(ot, RptListForShape)
                rtItemIndex = os.PointToItemIndex(tPt)
                tReturn = CType(os, RptShapeBase)
            End If
        ElseIf TypeOf oShape Is RptTable Then
            ta = CType(oShape, RptTable)
            tp1 = ta.PointToClient(tMousePoint)
            [to] = ta.FindTopLevelPart(tMousePoint)
            If Not [to] Is Nothing Then
                tt = CType([to], RptListForShape)
                rtItemIndex = tt.PointToItemIndex(tp1)
                tReturn = CType(tt, RptShapeBase)
            End If
        End If

        Return tReturn
    End Function

    ''' <summary>
    ''' Attaches the start end, using tMousePoint to pick a list part and item and to record the
    ''' click offset, then recomputes the bounds at once.
    ''' </summary>
    Public Sub SetStartConnControl(ByVal oShape As RptShapeBase, ByVal tMousePoint As Point)
        StartTouchDot.SetControl(oShape, tMousePoint)
        AutoCalcOutline()
    End Sub

    Public Sub SetEndConnControl(ByVal oShape As RptShapeBase, ByVal tMousePoint As Point)
        EndTouchDot.SetControl(oShape, tMousePoint)
        AutoCalcOutline()
    End Sub

    ''' <summary>
    ''' With Point.Empty there is no click point, so the stored offset becomes zero.
    ''' </summary>
    Public Sub SetStartConnControl(ByVal oShape As RptShapeBase)
        SetStartConnControl(oShape, Point.Empty)
    End Sub

    Public Function GetConnectedShapeStart() As RptShapeBase
        Return StartTouchDot.ConnShape
    End Function

    Public Function GetConnectedShapeEnd() As RptShapeBase
        Return EndTouchDot.ConnShape
    End Function

    Public Sub SetEndConnControl(ByVal oShape As RptShapeBase)
        SetEndConnControl(oShape, Point.Empty)
    End Sub

    Public ReadOnly Property StartTouchDot() As RptTouchDot
        Get
            Return m_StartTouchDot
        End Get
    End Property

    Public ReadOnly Property EndTouchDot() As RptTouchDot
        Get
            Return m_EndTouchDot
        End Get
    End Property

    ''' <summary>
    ''' Computes the bounds in three passes. Each end starts at the connector's own corner; for an
    ''' attached end it becomes the centre of the attached shape, shifted by the parent container's
    ''' location when the shape is a part. Next, a line is drawn between the two centres, and each
    ''' attached shape may replace its centre with a touch point on that line; an empty result keeps
    ''' the centre. Last, the bounds run from start to end.
    ''' </summary>
    Friend Overridable Sub AutoCalcOutline()
        Dim oa As RptTouchPointArgs
        Dim tLine As lbDrawEngine.dorteVel.Maths.MathLine
        Dim tRect As Rectangle
        Dim tRealPt0 As Point
        Dim tRealPt As Point
        Dim tPt0 As Point
        Dim tPt2 As Point
        Dim tStartPoint As Point

        Dim tEndPoint As Point

        tRealPt0 = Location

        ' CenterPT of a part is relative to its container, so the container's Location is added to
        ' put both ends in the same space as the connector's bounds.
        If StartTouchDot.IsOK Then
            tRealPt0 = m_StartTouchDot.ConnShape.CenterPT
            If m_StartTouchDot.ConnShape.IsPart Then
                tPt0 = m_StartTouchDot.ConnShape.ParentContainer.Location
                tRealPt0.X = tPt0.X + tRealPt0.X
                tRealPt0.Y = tPt0.Y + tRealPt0.Y
            End If
        End If

        tRealPt = New Point(Right, Bottom)

        If EndTouchDot.IsOK Then
            tRealPt = m_EndTouchDot.ConnShape.CenterPT
            If m_EndTouchDot.ConnShape.IsPart Then
                tPt2 = m_EndTouchDot.ConnShape.ParentContainer.Location
                tRealPt.X = tPt2.X + tRealPt.X
                tRealPt.Y = tPt2.Y + tRealPt.Y
            End If
        End If

        tLine = New lbDrawEngine.dorteVel.Maths.MathLine(tRealPt0.X, tRealPt0.Y, tRealPt.X, tRealPt.Y)
        oa = New RptTouchPointArgs(Me, tLine)

        ' The one args object is reused for both ends, so ConnItemIndex and IsStartOrEnd are
        ' overwritten before each GetTouchPoint call.
        If StartTouchDot.IsOK Then
            oa.ConnItemIndex = m_StartTouchDot.ConnItemIndex
            oa.IsStartOrEnd = True
            tStartPoint = m_StartTouchDot.ConnShape.GetTouchPoint(oa)
            If tStartPoint.IsEmpty = False Then
                tRealPt0 = tStartPoint
            End If
        End If

        ' Set after the start is resolved, so the end shape's GetTouchPoint can see the final
        ' start point.
        oa.CalcedStartPoint = tRealPt0


        If EndTouchDot.IsOK Then
            oa.ConnItemIndex = m_EndTouchDot.ConnItemIndex
            oa.IsStartOrEnd = False
            tEndPoint = m_EndTouchDot.ConnShape.GetTouchPoint(oa)
            If tEndPoint.IsEmpty = False Then
                tRealPt = tEndPoint
            End If
        End If

        ' FromLTRB keeps direction in the signs: start (100,50) and end (40,80) give X=100, Y=50,
        ' Width=-60, Height=30, so the rectangle still encodes which corner is the start.
        tRect = Rectangle.FromLTRB(tRealPt0.X, tRealPt0.Y, tRealPt.X, tRealPt.Y)
        SetBounds(tRect)
    End Sub

    ''' <summary>
    ''' Handler for the root's ShapeLocationChanging event. An end may be attached to a list part
    ''' instead of the moved shape, so moving a table recalculates if its Rows list is attached, and
    ''' moving a class does so if ListA or ListB is attached.
    ''' </summary>
    Private Sub OnShapeLocationChanged(ByVal sender As Object, ByVal e As RptShapeLocationArgs)
        Dim oo As Boolean
        Dim ot As RptTable
        Dim oc As RptClass

        If e.Shape Is Nothing Then Exit Sub
        ' Connectors with neither end attached skip all checks, because moving a shape cannot
        ' affect them.
        If (Not StartTouchDot.IsOK) AndAlso Not (EndTouchDot.IsOK) Then Exit Sub
        oo = False
        If e.Shape Is StartTouchDot.ConnShape OrElse e.Shape Is EndTouchDot.ConnShape Then
            oo = True
        ElseIf TypeOf e.Shape Is RptTable Then
            ot = CType(e.Shape, RptTable)
            If ot.Rows Is StartTouchDot.ConnShape OrElse ot.Rows Is EndTouchDot.ConnShape Then
                oo = True
            End If
        ElseIf TypeOf e.Shape Is RptClass Then
            oc = CType(e.Shape, RptClass)
            If oc.ListA Is StartTouchDot.ConnShape OrElse oc.ListA Is EndTouchDot.ConnShape Then
                oo = True
            End If
            If oc.ListB Is StartTouchDot.ConnShape OrElse oc.ListB Is EndTouchDot.ConnShape Then
                oo = True
            End If

        End If

        If oo Then AutoCalcOutline()
    End Sub

    ''' <summary>
    ''' Unlike the location handler, this compares only the resized shape itself with the attached
    ''' shapes, not its lists.
    ''' </summary>
    Private Sub OnShapeResize(ByVal sender As Object, ByVal e As RptShapeSizeArgs)
        If e.Shape Is Nothing Then Exit Sub
        If e.Shape Is StartTouchDot.ConnShape OrElse e.Shape Is EndTouchDot.ConnShape Then
            AutoCalcOutline()
        End If
    End Sub

    ''' <summary>
    ''' The arrow type is set before the touch dots exist. Style, name and types are set between
    ''' BeginUpdate and EndUpdate(False), then the connector subscribes to the root's move and
    ''' resize events for every instance.
    ''' </summary>
    Public Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
        'in this class,set me const value
        MyBase.New(oRoot, bAllocID)

        m_ArrowType = NetRptArrowType.FilledArrow

        oRoot.BeginUpdate()
        m_StartTouchDot = New RptTouchDot(Me)
        m_EndTouchDot = New RptTouchDot(Me)

        Style.Interior.Color = Color.Black
        Style.Font.FontSize = 9
        Style.Alignment.Horizontal = lbDrawEngine.Enums.HorizontalAlignment.Center

        Name = "Connector"
        F_SetShapeType(NetRptShapeType.IsConnector)
        F_SetConnectorType(NetRptConnectorType.IsNormal)

        oRoot.EndUpdate(False)

        '---add to event notify
        AddHandler m_Root.ShapeLocationChanging, _
            New IRoot.ShapeLocationChangingEventHandler( _
            AddressOf Me.OnShapeLocationChanged)

        AddHandler m_Root.ShapeResizing, _
            New IRoot.ShapeResizingEventHandler( _
            AddressOf Me.OnShapeResize)
    End Sub

    ''' <summary>
    ''' Draws the line first and the text after it, so the text sits above the line.
    ''' </summary>
    Public Overrides Sub OnPaint(ByVal sender As Object, ByVal e As ReportDrawArgs)
        DrawConnectorNoText(e)
        DrawRotateText(e)
    End Sub

    Private Sub DrawRotateText(ByVal e As ReportDrawArgs)
        ' Text is drawn only when it is not empty.
        If Len(Text) > 0 Then
            MyBase.DrawRotateText(e, e.DrawingRect, Style, Text, False)
        End If
    End Sub

End Class
#End Region
'-----------define connector on diagram------
#Region "three type lines.now finished two,remain one"
''' <summary>
''' Draws the connector as a filled arrow polygon spanning its bounds. The shaft width and angle are
''' stored and serialized after the base connector fields.
''' </summary>
Public Class RptConnectorArrow
    Inherits RptConnector
    '-----define connector by shape area size--
    Protected m_ArrowWidth As Integer
    ''' <summary>
    ''' Angle handed to ArrowRenderer.SetThetaInDegrees when drawing; 90 by default.
    ''' </summary>
    Protected m_ThetaInDegrees As Single

    Public Overrides Function GetIconKey() As String
        Return "ConnectorArrowIcon"
    End Function

    Public Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
        MyBase.New(oRoot, bAllocID)
        m_ArrowWidth = 25
        m_ThetaInDegrees = 90.0F

        m_ArrowType = NetRptArrowType.FilledArrow

        Style.SetBorders(Color.LightBlue, _
                      Border.LineStyle.Continuous, _
                      Border.LineWeight.Thin)

    End Sub

    ''' <summary>
    ''' Changes are reported through Root.OnShapePropertyChanged with the old and new value. This
    ''' happens only when the shape has a parent and no update batch is open. The setter itself does
    ''' not repaint.
    ''' </summary>
    Public Property ArrowWidth() As Integer
        Get
            Return m_ArrowWidth
        End Get
        Set(ByVal Value As Integer)
            If m_ArrowWidth <> Value Then
                Dim nOld As Integer
                nOld = m_ArrowWidth
                m_ArrowWidth = Value
                If HasParent() Then
                    If Not IsUpdating() Then
                        Dim tArgs As RptPropertyChangedArgs
                        tArgs = New RptPropertyChangedArgs(Me, "ArrowWidth", nOld, Value)
                        Root.OnShapePropertyChanged(tArgs)
                    End If
                End If
            End If
        End Set
    End Property

    Public Property ThetaInDegrees() As Single
        Get
            Return m_ThetaInDegrees
        End Get
        Set(ByVal Value As Single)
            ' The old value is reported truncated to Integer, so an angle of 45.5 is reported as
            ' 46 (CInt rounds, with ties going to the even number).
            If m_ThetaInDegrees <> Value Then
                Dim nOld As Integer
                nOld = CInt(m_ThetaInDegrees)
                m_ThetaInDegrees = Value
                If HasParent() Then
                    If Not IsUpdating() Then
                        Dim tArgs As RptPropertyChangedArgs
                        tArgs = New RptPropertyChangedArgs(Me, "ThetaInDegrees", nOld, Value)
                        Root.OnShapePropertyChanged(tArgs)
                    End If
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Without a parent container nothing is drawn. Otherwise the screen rectangle's top-left and
    ''' bottom-right corners become the arrow's two ends. The renderer is built with m_ArrowWidth
    ''' and PI/2/3 (PI/6), then given the stored angle. The resulting polygon is filled and outlined
    ''' with Style, and the path is disposed.
    ''' </summary>
    Public Overrides Sub DrawConnectorNoText(ByVal e As ReportDrawArgs)
        Dim tOutPt As PointF()
        Dim tArrowBorder As Border
        Dim l_oDraw As IExtendedDrawing
        Dim tRect As Rectangle
        Dim tPt1 As PointF
        Dim tPt2 As PointF
        Dim oContainer As RptContainerBase
        Dim tZoom As Single
        Dim tPath As GraphicsPath
        Dim tRenderer As ArrowRenderer

        l_oDraw = e.ExtendedDrawing

        tArrowBorder = Style.LeftBorder

        oContainer = ParentContainer
        If Not (oContainer Is Nothing) Then

            tRect = GetScreenRect(e)
            tPt1 = New PointF(tRect.X, tRect.Y)
            tPt2 = New PointF(tRect.Right, tRect.Bottom)
            tZoom = Root.Zoom

            tPath = New GraphicsPath()
            tRenderer = New ArrowRenderer(m_ArrowWidth _
                                      , CSng((Math.PI / 2 / 3)), True)
            tRenderer.SetThetaInDegrees(m_ThetaInDegrees)
            tOutPt = tRenderer.CalcNavArrowOutlinePts(tPt1, tPt2)
            tPath.AddPolygon(tOutPt)


            e.ExtendedDrawing.FillPath(e, tPath, Style)
            e.ExtendedDrawing.DrawPath(e, tPath, Style)
            tPath.Dispose()
        End If

        l_oDraw = Nothing
    End Sub

    ''' <summary>
    ''' Reads the width as Int32 and the angle as Single after the base connector record, matching
    ''' Write.
    ''' </summary>
    Public Overrides Sub Read(ByVal rd As System.IO.BinaryReader)
        MyBase.Read(rd)
        m_ArrowWidth = rd.ReadInt32
        m_ThetaInDegrees = rd.ReadSingle
    End Sub

    Public Overrides Sub Write(ByVal wt As System.IO.BinaryWriter)
        MyBase.Write(wt)
        wt.Write(m_ArrowWidth)
        wt.Write(m_ThetaInDegrees)
    End Sub
End Class

''' <summary>
''' Message connectors show "ID: text" and are laid out horizontally from the click points on the
''' attached shapes.
''' </summary>
Public Class RptMessage
    Inherits RptConnector
    '-----define connector by shape area size--
    Protected m_MessageID As Integer

    Public Property MessageID() As Integer
        Get
            Return m_MessageID
        End Get
        Set(ByVal Value As Integer)
            ' Assigning only updates the stored number; nothing is redrawn or reported here.
            If Value <> m_MessageID Then
                m_MessageID = Value
            End If
        End Set
    End Property

    Public Overrides Function GetIconKey() As String
        Return "MessageIcon"
    End Function

    Public Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
        MyBase.New(oRoot, bAllocID)
        m_MessageID = 0
        F_SetConnectorType(NetRptConnectorType.IsMessage)
        m_ArrowType = NetRptArrowType.NormalArrow
        Name = "Message"
    End Sub

    ''' <summary>
    ''' Unlike the base method, each attached end starts from its recorded click point instead of
    ''' the shape centre. After the touch points are found, the line is forced horizontal. When the
    ''' start is attached, the end takes the start's Y: start (10,100) and end (200,130) become
    ''' (10,100) to (200,100). When only the end is attached, the start takes the end's Y.
    ''' </summary>
    Friend Overrides Sub AutoCalcOutline()

        Dim oa As RptTouchPointArgs
        Dim tLine As lbDrawEngine.dorteVel.Maths.MathLine
        Dim tRect As Rectangle
        Dim tRealPt0 As Point
        Dim tRealPt As Point
        Dim tStartPoint As Point
        Dim tEndPoint As Point


        tRealPt0 = Location

        If StartTouchDot.IsOK Then

            ' GetMouseClickPt is the attached shape's Left/Top plus the offset stored when the end
            ' was connected.
            tRealPt0 = m_StartTouchDot.GetMouseClickPt

        End If

        tRealPt = New Point(Right, Bottom)

        If EndTouchDot.IsOK Then

            tRealPt = m_EndTouchDot.GetMouseClickPt

        End If

        tLine = New lbDrawEngine.dorteVel.Maths.MathLine(tRealPt0.X, tRealPt0.Y, tRealPt.X, tRealPt.Y)
        oa = New RptTouchPointArgs(Me, tLine)

        If StartTouchDot.IsOK Then
            oa.ConnItemIndex = m_StartTouchDot.ConnItemIndex
            oa.IsStartOrEnd = True
            tStartPoint = m_StartTouchDot.ConnShape.GetTouchPoint(oa)
            If tStartPoint.IsEmpty = False Then
                tRealPt0 = tStartPoint
            End If
        End If


        If EndTouchDot.IsOK Then
            oa.ConnItemIndex = m_EndTouchDot.ConnItemIndex
            oa.IsStartOrEnd = False
            tEndPoint = m_EndTouchDot.ConnShape.GetTouchPoint(oa)
            If tEndPoint.IsEmpty = False Then
                tRealPt = tEndPoint
            End If
        End If

        ' The first two branches do the same thing: whenever the start is attached, its Y wins.
        If StartTouchDot.IsOK AndAlso EndTouchDot.IsOK Then
            tRealPt.Y = tRealPt0.Y
        ElseIf StartTouchDot.IsOK Then
            tRealPt.Y = tRealPt0.Y
        ElseIf EndTouchDot.IsOK Then
            tRealPt0.Y = tRealPt.Y
        End If

        tRect = Rectangle.FromLTRB(tRealPt0.X, tRealPt0.Y, tRealPt.X, tRealPt.Y)
        SetBounds(tRect)

    End Sub

    ''' <summary>
    ''' The label "MessageID: Text" is measured and given a box one text-line tall. With Top
    ''' vertical alignment the box sits just above the connector's rectangle: Y=200 and text height
    ''' 14 give Y=186, Height=14. Otherwise the box starts at the rectangle's top.
    ''' </summary>
    Public Overrides Sub OnPaint(ByVal sender As Object, ByVal e As ReportDrawArgs)
        Dim tStr As String
        Dim tRectF As Rectangle
        Dim tSize As SizeF

        DrawConnectorNoText(e)
        tStr = CStr(MessageID) + ": " + Text
        tRectF = GetScreenRect(e)
        tSize = e.ExtendedGraphics.MeasureString(tStr, Style)
        If Style.Alignment.Vertical = VerticalAlignment.Top Then
            tRectF.Y = CInt(tRectF.Y - tSize.Height)
            tRectF.Height = CInt(tSize.Height)
        Else
            tRectF.Height = CInt(tSize.Height)
        End If
        e.ExtendedDrawing.DrawCellText(e, tStr, tRectF, Style, "")
    End Sub

    ''' <summary>
    ''' Appends the message ID as Int32 after the connector record; RptSelfMessage uses the same
    ''' layout.
    ''' </summary>
    Public Overrides Sub Read(ByVal rd As System.IO.BinaryReader)
        MyBase.Read(rd)
        m_MessageID = rd.ReadInt32
    End Sub

    Public Overrides Sub Write(ByVal wt As System.IO.BinaryWriter)
        MyBase.Write(wt)
        wt.Write(m_MessageID)
    End Sub
End Class
'seft message
Partial Public Class RptSelfMessage
    Inherits RptMessage

    ''' <summary>
    ''' Horizontal size of the self-message box, in the same units as the bounds.
    ''' </summary>
    Private Const C_FixWidth As Integer = 20

    Public Overrides Function GetIconKey() As String
        Return "MessageIcon"
    End Function

    Public Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
        MyBase.New(oRoot, bAllocID)
        F_SetConnectorType(NetRptConnectorType.IsMessage)
        m_ArrowType = NetRptArrowType.NormalArrow

        Name = "SelfMessage"
    End Sub

    ''' <summary>
    ''' A self message is attached only by its start. Its box starts at the start's click point, or
    ''' at that shape's touch point when one is returned. The box is C_FixWidth wide and keeps the
    ''' current Height: start (30,100) with Height 40 gives (30,100) to (50,140). With no start
    ''' attached, only the width is reset.
    ''' </summary>
    Friend Overrides Sub AutoCalcOutline()
        Dim oa As RptTouchPointArgs
        Dim tLine As lbDrawEngine.dorteVel.Maths.MathLine
        Dim tRect As Rectangle
        Dim tRealPt0 As Point
        Dim tHeight As Integer
        Dim tRealPt As Point
        Dim tStartPoint As Point

        tRealPt0 = Location
        tHeight = Height
        tRealPt = New Point(Right, Bottom)

        If StartTouchDot.IsOK Then
            If StartTouchDot.IsOK Then

                tRealPt0 = m_StartTouchDot.GetMouseClickPt

            End If

            tLine = New lbDrawEngine.dorteVel.Maths.MathLine(tRealPt0.X, tRealPt0.Y, tRealPt.X, tRealPt.Y)
            oa = New RptTouchPointArgs(Me, tLine)
            oa.ConnItemIndex = m_StartTouchDot.ConnItemIndex
            oa.IsStartOrEnd = True
            tStartPoint = m_StartTouchDot.ConnShape.GetTouchPoint(oa)
            If tStartPoint.IsEmpty = False Then
                tRealPt0 = tStartPoint
            End If

            tRealPt.X = tRealPt0.X + C_FixWidth
            tRealPt.Y = tRealPt0.Y + tHeight

            tRect = Rectangle.FromLTRB(tRealPt0.X, tRealPt0.Y, tRealPt.X, tRealPt.Y)
            SetBounds(tRect)

        Else
            Width = C_FixWidth
        End If


    End Sub

    ''' <summary>
    ''' The label is placed one unit to the right of the outline rectangle and made as wide as the
    ''' measured text plus one.
    ''' </summary>
    Public Overrides Sub OnPaint(ByVal sender As Object, ByVal e As ReportDrawArgs)
        Dim tStr As String
        Dim tRectF As Rectangle
        Dim tSize As SizeF

        Me.DrawSelfOutline(e)
        tStr = CStr(MessageID) + ": " + Text
        tRectF = GetScreenRect(e)
        tSize = e.ExtendedGraphics.MeasureString(tStr, Style)
        tRectF.X = tRectF.Right + 1
        tRectF.Width = CInt(tSize.Width + 1)
        e.ExtendedDrawing.DrawCellText(e, tStr, tRectF, Style, "")
    End Sub

    ''' <summary>
    ''' Hit testing uses only the client rectangle, plus the selection marks while the shape is
    ''' selected.
    ''' </summary>
    Public Overrides Function ContainsPoint(ByVal ClientPt As Point) As Boolean
        '----this func dot special handle for self message(because the 
        '       line's outline rect is too big,so get only the label's
        '       rect plus selectedmarks to boost list performance--
        Dim oRect As Rectangle
        Dim bEq As Boolean

        oRect = GetClientRect()
        bEq = RectContains(oRect, ClientPt)
        If bEq Then Return True

        If Selected = False Then Return False
        Return MyBase.SelectedMarksContainsPt(ClientPt)
    End Function
End Class

#End Region

''' <summary>
''' One end of a connector. It holds the live attached shape and the list item index, plus the click
''' offset from the shape's top-left corner. It also holds the shape and part IDs used to rebuild
''' the link after loading.
''' </summary>
Public Class RptTouchDot
    Implements IReadWrite
#Region "member define"
    ''' <summary>
    ''' The owning connector; UpdateConnectedShapes looks up IDs in that connector's parent
    ''' container.
    ''' </summary>
    Private m_Connector As RptConnector
    Private m_ConnShape As RptShapeBase
    ''' <summary>
    ''' -1 means no list item; set through the ByRef argument of GetConnControl.
    ''' </summary>
    Private m_ConnItemIndex As Integer
    Private m_OffsetPt As Point
    ''' <summary>
    ''' A part ID above 0 means the link targets a part inside the container named by m_ConnShapeID.
    ''' Write stores -1 when there is no part, and Reset and the constructor store 0; both mean no
    ''' part.
    ''' </summary>
    Private m_ConnShapeID, m_ConnPartID As Integer

#End Region

#Region "sub,func::mem fun"
    ''' <summary>
    ''' Returns Point.Empty when not attached. Otherwise it returns the shape's Left/Top plus the
    ''' stored offset: a shape at (120,40) with offset (15,8) gives (135,48).
    ''' </summary>
    Public Function GetMouseClickPt() As Point
        Dim tRealPt As Point
        If IsOK() = False Then Return Point.Empty

        tRealPt = New Point(m_ConnShape.Left + m_OffsetPt.X, m_ConnShape.Top + m_OffsetPt.Y)

        Return tRealPt
    End Function

    Public ReadOnly Property ConnItemIndex() As Integer
        Get
            Return m_ConnItemIndex
        End Get
    End Property

    ''' <summary>
    ''' Disconnects the end; IsOK is False afterwards.
    ''' </summary>
    Public Sub Reset()
        m_ConnShape = Nothing
        m_ConnItemIndex = -1
        m_ConnShapeID = 0
        m_ConnPartID = 0
        m_OffsetPt = New Point()

    End Sub


    ''' <summary>
    ''' An end counts as attached exactly when it holds a shape reference; stored IDs alone are not
    ''' enough.
    ''' </summary>
    Public Function IsOK() As Boolean
        Return Not (m_ConnShape Is Nothing)
    End Function

    ''' <summary>
    ''' Does nothing while the connector has no parent. Otherwise it finds the stored shape ID in
    ''' the parent container's ShapeList; when a part ID above 0 is stored and the shape is a
    ''' container, it searches that container's list instead. If the ID is not found, the end
    ''' becomes unattached.
    ''' </summary>
    Public Sub UpdateConnectedShapes()
        Dim oo As RptShapeList
        Dim ot As RptContainerBase
        If m_Connector.HasParent = False Then Exit Sub
        oo = m_Connector.ParentContainer.ShapeList
        m_ConnShape = oo.Find(m_ConnShapeID)

        If Not m_ConnShape Is Nothing Then
            If m_ConnPartID > 0 AndAlso m_ConnShape.IsContainer Then
                ot = CType(m_ConnShape, RptContainerBase)
                m_ConnShape = ot.ShapeList.Find(m_ConnPartID)
            End If
        End If
    End Sub

    ''' <summary>
    ''' For a class or table, the part under the point is returned as an RptListForShape. The item
    ''' index comes from the point converted into that shape's client space. Any other shape is
    ''' returned as is with index -1. The offset is set as a side effect.
    ''' </summary>
    Private Function GetConnControl(ByVal oShape As RptShapeBase _
                                    , ByVal tMousePoint As Point _
                                    , ByRef rtItemIndex As Integer) As RptShapeBase
        Dim oa As RptClass
        Dim ot As RptShapeBase
        Dim tPt As Point
        Dim os As RptListForShape

        Dim ta As RptTable
        Dim [to] As RptShapeBase
        Dim tp1 As Point
        Dim tt As RptListForShape

        Dim tReturn As RptShapeBase
        tReturn = oShape

        rtItemIndex = -1

        If oShape Is Nothing Then
            m_OffsetPt = Point.Empty
            Return tReturn
        End If

        If TypeOf oShape Is RptClass Then
            oa = CType(oShape, RptClass)
            tPt = oa.PointToClient(tMousePoint)
            ot = oa.FindTopLevelPart(tMousePoint)
            If Not ot Is Nothing Then
                os = CType(ot, RptListForShape)
                rtItemIndex = os.PointToItemIndex(tPt)
                tReturn = CType(os, RptShapeBase)
            End If
        ElseIf TypeOf oShape Is RptTable Then
            ta = CType(oShape, RptTable)
            tp1 = ta.PointToClient(tMousePoint)
            [to] = ta.FindTopLevelPart(tMousePoint)
            If Not [to] Is Nothing Then
                tt = CType([to], RptListForShape)
                rtItemIndex = tt.PointToItemIndex(tp1)
                tReturn = CType(tt, RptShapeBase)
            End If
        End If


        ' An empty point, including a real click at (0,0), counts as no click, so the offset
        ' becomes zero.
        If tMousePoint.IsEmpty Then

            m_OffsetPt = Point.Empty

        Else
            ' tMousePoint is in screen coordinates and is mapped into the parent container's
            ' client space. It is then made relative to the passed shape, not to any part
            ' returned: a point at (150,60) with the shape at (120,40) gives offset (30,20).
            m_OffsetPt = oShape.ParentContainer.PointToClient(tMousePoint)

            m_OffsetPt.X = m_OffsetPt.X - oShape.Left
            m_OffsetPt.Y = m_OffsetPt.Y - oShape.Top

        End If


        Return tReturn
    End Function
#End Region

#Region "property : ConnConnControl ,OffsetX,OffsetY"
    Public ReadOnly Property ConnConnControlID() As Integer
        Get
            Return Me.m_ConnShapeID
        End Get

    End Property
    Public ReadOnly Property ConnPartID() As Integer
        Get
            Return Me.m_ConnPartID
        End Get

    End Property
    Public Property OffsetX() As Integer
        Get
            Return m_OffsetPt.X
        End Get
        Set(ByVal Value As Integer)
            m_OffsetPt.X = Value
        End Set
    End Property
    Public Property OffsetY() As Integer
        Get
            Return m_OffsetPt.Y
        End Get
        Set(ByVal Value As Integer)
            m_OffsetPt.Y = Value
        End Set
    End Property

    Function GetOffsetPt() As Point
        Return Me.m_OffsetPt
    End Function

    Public ReadOnly Property ConnShape() As RptShapeBase
        Get
            Return m_ConnShape
        End Get

    End Property
#End Region

#Region "constructor"
    Public Sub New(ByVal oConnector As RptConnector)
        m_ConnItemIndex = -1
        m_OffsetPt = New Point()
        m_ConnShapeID = 0
        m_ConnPartID = 0
        m_Connector = oConnector
    End Sub

    Public ReadOnly Property Connector() As RptConnector
        Get
            Return m_Connector
        End Get
    End Property

    ''' <summary>
    ''' The index is cleared first, so a lookup that finds no part leaves -1.
    ''' </summary>
    Public Sub SetControl(ByVal oShape As RptShapeBase, ByVal tMousePoint As Point)
        m_ConnItemIndex = -1
        m_ConnShape = GetConnControl(oShape, tMousePoint, m_ConnItemIndex)
    End Sub
#End Region

#Region "read,write"
    ''' <summary>
    ''' Loads only IDs, index and offset; ConnShape stays as it was until UpdateConnectedShapes
    ''' resolves the IDs.
    ''' </summary>
    Public Sub Read(ByVal rd As System.IO.BinaryReader) Implements IReadWrite.Read
        Me.m_ConnShapeID = rd.ReadInt32
        Me.m_ConnPartID = rd.ReadInt32
        m_ConnItemIndex = rd.ReadInt32
        m_OffsetPt.X = rd.ReadInt32
        m_OffsetPt.Y = rd.ReadInt32
    End Sub

    ''' <summary>
    ''' The IDs are first refreshed from the live shape, so the written values always match the
    ''' current link. A part writes its own ID and its container's ID. A plain shape writes its ID
    ''' and -1. An unattached end writes 0 and -1.
    ''' </summary>
    Public Sub Write(ByVal wt As System.IO.BinaryWriter) Implements IReadWrite.Write
        Me.m_ConnShapeID = 0
        Me.m_ConnPartID = -1
        If Not Me.m_ConnShape Is Nothing Then
            If m_ConnShape.IsPart Then
                Me.m_ConnPartID = m_ConnShape.ID
                Me.m_ConnShapeID = m_ConnShape.ParentContainer.ID
            Else
                Me.m_ConnShapeID = m_ConnShape.ID
                Me.m_ConnPartID = -1
            End If
        End If

        wt.Write(Me.m_ConnShapeID)
        wt.Write(Me.m_ConnPartID)
        wt.Write(m_ConnItemIndex)
        wt.Write(m_OffsetPt.X)
        wt.Write(m_OffsetPt.Y)
    End Sub
#End Region

End Class

''' <summary>
''' Input to an attached shape's GetTouchPoint: the connector, the line between the two tentative
''' endpoints, the list item index, which end is asked for, and the start point already calculated.
''' </summary>
Public Class RptTouchPointArgs
#Region "member define"
    Protected m_Connctor As RptConnector
    Private m_ConnLine As lbDrawEngine.dorteVel.Maths.MathLine

    Public Sub New(ByVal oConnector As RptConnector, ByVal oConnLine As lbDrawEngine.dorteVel.Maths.MathLine)
        m_Connctor = oConnector
        m_ConnLine = oConnLine
    End Sub

    Public ReadOnly Property Connector() As RptConnector
        Get
            Return m_Connctor
        End Get
    End Property

    ''' <summary>
    ''' Defaults: no item, start end, no calculated start point; AutoCalcOutline overwrites the
    ''' first two before each call.
    ''' </summary>
    Public ConnItemIndex As Integer = -1
    Public IsStartOrEnd As Boolean = True

    Public CalcedStartPoint As Point = Point.Empty

    Public ReadOnly Property ConnLine() As lbDrawEngine.dorteVel.Maths.MathLine
        Get
            Return m_ConnLine
        End Get
    End Property
#End Region
End Class

''' <summary>
''' Connector variant with no arrow and a dashed line style.
''' </summary>
Public Class RptVirtualAnchor
    Inherits RptConnector

    Public Overrides Function GetIconKey() As String
        Return "VirtualAnchorIcon"
    End Function

    Public Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
        MyBase.New(oRoot, bAllocID)
        m_ArrowType = NetRptArrowType.NoArrow
        Style.LeftBorder.Style = Border.LineStyle.Dash
    End Sub
End Class

''' <summary>
''' Connector variant with a normal arrow and a dashed line style.
''' </summary>
Public Class RptVirtualConnector
    Inherits RptConnector

    Public Overrides Function GetIconKey() As String
        Return "VirtualConnectorIcon"
    End Function

    Public Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
        MyBase.New(oRoot, bAllocID)
        m_ArrowType = NetRptArrowType.NormalArrow
        Style.LeftBorder.Style = Border.LineStyle.Dash
    End Sub
End Class

End Namespace
