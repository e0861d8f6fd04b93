' An undoable change of a shape's state. OnExecTask passes the new State to F_SetState, and OnUndo
' passes OldState. OnMakeBackup is empty because the args hold both states.
Imports lbDrawEngine.dorteVel.Shapes

Namespace lbDrawEngine.dorteVel.Actions

    Public Class FActionStateChanged
        Inherits FActionBase

        Private m_e As RptShapeStateArgs

        Public Sub New(ByVal oActionMgr As FActionManager, ByVal e As RptShapeStateArgs)
            MyBase.New(oActionMgr, "Name_TextChanged", 0, 0)

            m_e = e

        End Sub

        '执行方法，由子类重写
        Protected Overrides Sub OnExecTask(ByVal sender As Object, ByVal e As FActionArgs)

            ' The state is applied through F_SetState rather than a property, in both directions.
            m_e.Shape.F_SetState(m_e.State)

        End Sub
        '执行之前做一个备份
        Protected Overrides Sub OnMakeBackup(ByVal sender As Object, ByVal e As FActionArgs)
        End Sub


        ' 撤消执行 ,由子类重写
        Protected Overrides Sub OnUndo(ByVal sender As Object, ByVal e As FActionArgs)

            m_e.Shape.F_SetState(m_e.OldState)

        End Sub

    End Class

End Namespace
