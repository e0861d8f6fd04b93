Imports lbDrawEngine.elriRel

Namespace lbDrawEngine.dorteVel.Shapes

    Public Class RptLowestContainer
        Inherits RptContainerBase ' chỉ khác base

        Public Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
            MyBase.New(oRoot, bAllocID)

            ' BeginUpdate and EndUpdate bracket the flag changes so they cause no repaint. Keep
            ' them paired.
            oRoot.BeginUpdate() ' thiết lập để không vẽ lại trang, vẽ lại form
            m_IsLowestContainer = True ' rõ ràng true
            ' The page base can't be deleted or selected but still accepts children.
            CanDelete = False ' tuyệt đối ko cho delete
            CanSelect = False ' tuyệt đối ko cho select

            CanAddChild = True ' được phép thêm đối tượng con
            oRoot.EndUpdate(False) ' kết thúc thiết lập vẽ lại
        End Sub


        Protected Overrides Sub OnBeforePaint(ByVal sender As Object, ByVal e As ReportDrawArgs)

        End Sub

    End Class

End Namespace
