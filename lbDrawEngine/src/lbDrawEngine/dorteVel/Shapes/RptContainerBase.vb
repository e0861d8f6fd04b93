Imports System.Windows.Forms
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.Enums

Namespace lbDrawEngine.dorteVel.Shapes

    Partial Public MustInherit Class RptShapeBase
        ''' <summary>
        ''' A new shape is visible, enabled, selectable, movable and resizable.
        ''' </summary>
        Protected Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean, ByVal sName As String)
            m_Root = oRoot
            If bAllocID Then m_ID = NewID()
            m_Name = sName
            m_Text = ""
            m_StateArray(0) = True
            m_StateArray(3) = True
            m_StateArray(4) = True
            m_StateArray(5) = True
            m_StateArrayEx(0) = True
            m_ClientRect = New Rectangle(0, 0, 100, 60)
        End Sub
    End Class

    ''' <summary>
    ''' A shape holding other shapes. Children keep their bounds in this container's client
    ''' coordinates; PointToScreen/RectToScreen give page coordinates.
    ''' </summary>
    Public MustInherit Class RptContainerBase
        Inherits RptShape

        Protected m_IsLowestContainer As Boolean = False
        Private m_ShapeList As RptShapeList
        Private m_LastMessageID As Integer = 0

        Public Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
            MyBase.New(oRoot, bAllocID)
            m_Type1 = NetRptShapeTypeA.Container
            m_ShapeList = New RptShapeList(Me)
        End Sub

        Public Sub New(ByVal oParentContainer As RptContainerBase, ByVal bAllocID As Boolean)
            Me.New(oParentContainer.Root, bAllocID)
            F_SetParentContainer(oParentContainer)
        End Sub

        Public ReadOnly Property ShapeList As RptShapeList
            Get
                Return m_ShapeList
            End Get
        End Property

        Public Function IsLowestContainer() As Boolean
            Return m_IsLowestContainer
        End Function

        Public Function Add(ByVal oShape As RptShapeBase) As RptShapeBase
            Return m_ShapeList.Add(oShape)
        End Function

#Region "coordinates"
        Public Overloads Function PointToScreen(ByVal clientPt As Point) As Point
            Dim pt As New Point(clientPt.X + m_ClientRect.X, clientPt.Y + m_ClientRect.Y)
            If HasParent() Then Return ParentContainer.PointToScreen(pt)
            Return pt
        End Function

        Public Overloads Function PointToClient(ByVal screenPt As Point) As Point
            Dim pt As Point = screenPt
            If HasParent() Then pt = ParentContainer.PointToClient(screenPt)
            Return New Point(pt.X - m_ClientRect.X, pt.Y - m_ClientRect.Y)
        End Function

        Public Function RectToScreen(ByVal clientRC As Rectangle) As Rectangle
            Return New Rectangle(PointToScreen(clientRC.Location), clientRC.Size)
        End Function
#End Region

#Region "finding"
        Public Function FindTopLevelControl(ByVal screenPt As Point) As RptShapeBase
            Return m_ShapeList.FindByPoint(screenPt)
        End Function

        Public Function FindTopLevelPart(ByVal screenPt As Point) As RptShapeBase
            Dim ClientPt As Point = PointToClient(screenPt)
            For idx As Integer = m_ShapeList.UBound To 0 Step -1
                Dim oShape As RptShapeBase = m_ShapeList(idx)
                If oShape.IsPart AndAlso oShape.ContainsPoint(ClientPt) Then Return oShape
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' The innermost container accepting children under the point, or this one.
        ''' </summary>
        Public Function FindTopLevelContainer(ByVal screenPt As Point) As RptContainerBase
            Dim oShape As RptShapeBase = FindTopLevelControl(screenPt)
            If oShape IsNot Nothing AndAlso oShape.IsContainer AndAlso oShape.CanAddChild Then
                Return DirectCast(oShape, RptContainerBase).FindTopLevelContainer(screenPt)
            End If
            Return Me
        End Function

        ''' <summary>
        ''' Marks the shape under the point as hit by the mouse.
        ''' </summary>
        Public Function HitTest(ByVal screenPt As Point) As RptShapeBase
            Dim oShape As RptShapeBase = FindTopLevelControl(screenPt)
            If HasRoot() AndAlso Root.HasPage Then Root.ActivePage.MouseHitTest(oShape)
            Return oShape
        End Function

        ''' <summary>
        ''' A page point turned into a location inside this container, kept inside its client area.
        ''' </summary>
        Public Function AdjustLocation(ByVal oShape As RptShapeBase, ByVal screenPt As Point) As Point
            Dim pt As Point = PointToClient(screenPt)
            If m_IsLowestContainer Then Return pt
            pt.X = Math.Max(0, Math.Min(pt.X, m_ClientRect.Width - oShape.Width))
            pt.Y = Math.Max(0, Math.Min(pt.Y, m_ClientRect.Height - oShape.Height))
            Return pt
        End Function

        Public Function AllocMessageID() As Integer
            For i As Integer = 0 To m_ShapeList.UBound
                If TypeOf m_ShapeList(i) Is RptMessage Then
                    m_LastMessageID = Math.Max(m_LastMessageID, DirectCast(m_ShapeList(i), RptMessage).MessageID)
                End If
            Next
            m_LastMessageID += 1
            Return m_LastMessageID
        End Function

        Public Sub DeleteChildren()
            m_ShapeList.Clear()
        End Sub

        Public Sub ListAllShapes(ByVal oList As List(Of RptShapeBase))
            oList.Add(Me)
            For i As Integer = 0 To m_ShapeList.UBound
                Dim oShape As RptShapeBase = m_ShapeList(i)
                If oShape.IsContainer Then
                    DirectCast(oShape, RptContainerBase).ListAllShapes(oList)
                Else
                    oList.Add(oShape)
                End If
            Next
        End Sub
#End Region

        ''' <summary>
        ''' Lays the part children one under the other below a header line of the text, each as
        ''' wide as the container.
        ''' </summary>
        Protected Sub CalcPartsSZ(ByVal e As ReportDrawArgs, ByVal oStyle As Style)
            Dim nTop As Integer = CInt(e.ExtendedGraphics.MeasureString(If(Text = "", "A", Text), oStyle).Height) + 4
            For i As Integer = 0 To m_ShapeList.UBound
                Dim oShape As RptShapeBase = m_ShapeList(i)
                If oShape.IsPart Then
                    oShape.F_SetClientRect(New Rectangle(0, nTop, m_ClientRect.Width, oShape.Height))
                    nTop += oShape.Height
                End If
            Next
        End Sub

        Protected Overridable Sub OnBeforePaint(ByVal sender As Object, ByVal e As ReportDrawArgs)
        End Sub

        Friend Overridable Function InnerDoWithMouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) As Boolean
            Return False
        End Function

        Public Overrides Sub Paint(ByVal sender As Object, ByVal e As ReportDrawArgs)
            If Not Visible Then Exit Sub
            OnBeforePaint(sender, e)
            MyBase.Paint(sender, e)
        End Sub

        ''' <summary>
        ''' Paints the children; the drawing rectangle is this container's again afterwards.
        ''' </summary>
        Public Overrides Sub OnPaint(ByVal sender As Object, ByVal e As ReportDrawArgs)
            Dim rc As Rectangle = e.DrawingRect
            m_ShapeList.Paint(sender, e)
            e.DrawingRect = rc
        End Sub

        Public Overrides Sub OnMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
            If Not m_ShapeList.OnMouseDown(sender, e) Then MyBase.OnMouseDown(sender, e)
        End Sub

        Public Overrides Sub OnMouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
            If Not m_ShapeList.OnMouseMove(sender, e) Then MyBase.OnMouseMove(sender, e)
        End Sub

        Public Overrides Sub OnMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
            If Not m_ShapeList.OnMouseUp(sender, e) Then MyBase.OnMouseUp(sender, e)
        End Sub

        Public Overrides Sub OnMouseClick(ByVal sender As Object, ByVal e As MouseEventArgs)
            If Not m_ShapeList.OnMouseClick(sender, e) Then MyBase.OnMouseClick(sender, e)
        End Sub

        Public Overrides Sub OnMouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs)
            If Not m_ShapeList.OnMouseDoubleClick(sender, e) Then MyBase.OnMouseDoubleClick(sender, e)
        End Sub

        Public Overrides Sub UpdateConnectedShapes()
            m_ShapeList.UpdateConnectedShapes()
        End Sub

        Public Overrides Sub Read(ByVal rd As System.IO.BinaryReader)
            MyBase.Read(rd)
            m_ShapeList.Read(rd)
        End Sub

        Public Overrides Sub Write(ByVal wt As System.IO.BinaryWriter)
            MyBase.Write(wt)
            m_ShapeList.Write(wt)
        End Sub
    End Class
End Namespace
