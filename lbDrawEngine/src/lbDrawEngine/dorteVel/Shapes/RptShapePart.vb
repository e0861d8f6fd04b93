' Base class for shape parts: it marks the shape as a part inside a root update and leaves it
' deletable but not movable, selectable or resizable.
Namespace lbDrawEngine.dorteVel.Shapes

    Public Class RptShapePart
        Inherits RptShape
        Public Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
            MyBase.New(oRoot, bAllocID)
            oRoot.BeginUpdate()
            MyBase.m_Type1 = NetRptShapeTypeA.PartOfShape
            Me.CanMove = False
            Me.CanSelect = False
            Me.CanResize = False
            Me.CanDelete = True
            oRoot.EndUpdate(False)
        End Sub
    End Class
End Namespace
