' Provides a selectable, deletable container shape that routes mouse input through the active
' page's RptMouseOPManager. While the manager holds a mouse sign (a pending tool, resize or move),
' mouse-down goes to the manager; otherwise it goes to the base class. On mouse-move, a selected
' shape under the cursor arms a resize sign when the cursor is on one of its marks, or a move sign
' when the shape can move. On mouse-up, the left button finishes the manager's operation and
' reselects by point, and the right button opens the context menu. Reading and writing add nothing
' to the base format.
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.dorteVel.Shapes.ReportMenus
Imports lbDrawEngine.Enums


Namespace lbDrawEngine.dorteVel.Shapes
Public Class RptContainer
    Inherits RptContainerBase

    Public Overrides Function GetIconKey() As String
        Return "ContainerIcon"
    End Function

    ''' <summary>
    ''' Both constructors run SetDefaultProperties before assigning Name, so the name given here
    ''' overrides the "Container" default set there.
    ''' </summary>
    Public Sub New(ByVal oParentContainer As RptContainerBase, ByVal bAllocID As Boolean, ByVal sName As String)
        MyBase.New(oParentContainer, bAllocID)
        SetDefaultProperties()
        SetBoundsLRTB(1, 1, 100, 60)
        Name = sName
        m_IsLowestContainer = False
    End Sub

    Public Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
        MyBase.New(oRoot, bAllocID)
        SetDefaultProperties()
        SetBoundsLRTB(1, 1, 100, 60)
        Name = "ShapeContainer"
        m_IsLowestContainer = False
    End Sub

    ''' <summary>
    ''' Overridable, so a subclass can change the defaults; it runs inside the constructors before
    ''' their own Name and bounds assignments.
    ''' </summary>
    Protected Overridable Sub SetDefaultProperties()
        m_Type1 = NetRptShapeTypeA.Container
        CanDelete = True
        CanSelect = True
        CanAddChild = True
        Name = "Container"
        With Style
            .Interior.Color = Color.AliceBlue
            .LeftBorder.Style = Border.LineStyle.Dash
            .LeftBorder.Color = Color.Red
            .LeftBorder.Weight = Border.LineWeight.Hairline
            ' The other three borders copy the left border's dashed red hairline settings, so all
            ' four edges look the same.
            .RightBorder.CopyFrom(.LeftBorder)
            .TopBorder.CopyFrom(.LeftBorder)
            .BottomBorder.CopyFrom(.LeftBorder)
            ' Interior color is assigned twice in this block; LightYellow, the later value, is
            ' what remains.
            .Interior.Color = Color.LightYellow

        End With
    End Sub

    Public Overrides Sub OnMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim objMouseOPManager As RptMouseOPManager = Root.ActivePage.MouseOPManager

        ' With a sign pending, only the manager sees the press and the base handler is skipped.
        If objMouseOPManager.HasMouseSign Then
            'MouseDown will handle mouse down work when the all tool box tool button pressed.
            objMouseOPManager.MouseDown(sender, e)
            Return
        Else
            MyBase.OnMouseDown(sender, e)
        End If
    End Sub

    Public Overrides Sub OnMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim shapeFound As RptShapeBase = FindTopLevelControl(e.Location)
        Dim page As RptPage = Root.ActivePage
        Dim mouseOPManager As RptMouseOPManager = page.MouseOPManager
        ' True only while a left-button drag is under way on an existing operation object; in that
        ' case the sign is not rebuilt, so the running operation keeps its state.
        Dim isMoveDown As Boolean = (e.Button = Windows.Forms.MouseButtons.Left AndAlso _
                mouseOPManager.HasMouseSign AndAlso Not mouseOPManager.MouseOPObject Is Nothing)

        If Not shapeFound Is Nothing Then
            Dim nMousePosition As NetRptMarkPostion = NetRptMarkPostion.None
            If page.F_IsAlreadySelected(shapeFound) Then
                If Not isMoveDown Then
                    ' GetMousePosition works in the coordinates of the shape's parent container,
                    ' so the location is converted with the parent's PointToClient first.
                    Dim pt As Point = shapeFound.ParentContainer.PointToClient(e.Location)
                    nMousePosition = shapeFound.GetMousePosition(pt)

                    ' Resize takes precedence over move; a move sign is armed only when the shape
                    ' can move and its parent container is not locked.
                    If Not nMousePosition = NetRptMarkPostion.None Then
                        mouseOPManager.DefaultMouseResizeShape.UpdateData(shapeFound, nMousePosition)
                        mouseOPManager.CreateMouseResizeShapeSign(mouseOPManager.DefaultMouseResizeShape)

                    ElseIf shapeFound.CanMove AndAlso Not shapeFound.ParentContainer.Locked Then

                        mouseOPManager.DefaultMouseMoveShape.UpdateData(shapeFound)
                        mouseOPManager.CreateMouseMoveShapeSign(mouseOPManager.DefaultMouseMoveShape)

                    End If
                End If
            Else
                ' An unselected shape, or no shape at all, clears any sign, so the base mouse-move
                ' handler runs further down.
                mouseOPManager.Reset()
            End If
        Else
            mouseOPManager.Reset()
        End If

        ' The manager is always given the move, and the page hit test is updated even when
        ' shapeFound is Nothing.
        mouseOPManager.MouseMove(sender, e)
        page.MouseHitTest(shapeFound)

        If Not mouseOPManager.HasMouseSign Then
            MyBase.OnMouseMove(sender, e)
        End If
    End Sub

    Public Overrides Sub OnMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim objOPManager As RptMouseOPManager = Root.ActivePage.MouseOPManager
        Dim page As RptPage = Root.ActivePage
        If e.Button = Windows.Forms.MouseButtons.Left Then
            objOPManager.MouseUp(sender, e)

            ' Selection follows the child found at the release point; releasing over empty space
            ' clears the selection.
            Dim shape As RptShapeBase = ShapeList.FindByPoint(e.Location)

            If Not shape Is Nothing Then
                page.SelectedItem = shape
            Else
                page.SelectedItem = Nothing
            End If

        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            ' The right button opens the menu for the current selection, which may be Nothing;
            ' other buttons are ignored.
            Dim oControl As RptShapeBase = page.SelectedItem
            page.PopupContextMenu(Me, oControl, e.Location)
        End If
    End Sub

    ''' <summary>
    ''' Reads only the base data, so the container's stream layout matches its base class exactly.
    ''' </summary>
    Public Overrides Sub Read(ByVal rd As IO.BinaryReader)
        MyBase.Read(rd)

    End Sub

    Public Overrides Sub Write(ByVal wt As IO.BinaryWriter)
        MyBase.Write(wt)
    End Sub

    ''' <summary>
    ''' The empty override keeps the base implementation from being called before a container
    ''' paints.
    ''' </summary>
    Protected Overrides Sub OnBeforePaint(ByVal sender As Object, ByVal e As ReportDrawArgs)

    End Sub
End Class
End Namespace
