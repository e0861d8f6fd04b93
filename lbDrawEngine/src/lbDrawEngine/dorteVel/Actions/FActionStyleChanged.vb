' An undoable style change. OnExecTask copies the captured Style into the shape's own Style
' object, and OnUndo copies OldStyle back. OnMakeBackup is empty.
Imports lbDrawEngine.dorteVel.Shapes

Namespace lbDrawEngine.dorteVel.Actions

    Public Class FActionStyleChanged
        Inherits FActionBase

        Private m_e As RptStyleChangedArgs

        Public Sub New(ByVal oActionMgr As FActionManager, ByVal e As RptStyleChangedArgs)
            MyBase.New(oActionMgr, "Name_TextChanged", 0, 0)

            m_e = e

        End Sub

        '执行方法，由子类重写
        Protected Overrides Sub OnExecTask(ByVal sender As Object, ByVal e As FActionArgs)

            ' The shape keeps its existing Style object and CopyFrom is called on it. The args'
            ' Style and OldStyle are read again on every execute and undo, so they must stay
            ' unchanged.
            m_e.Shape.Style.CopyFrom(m_e.Style)

        End Sub
        '执行之前做一个备份
        Protected Overrides Sub OnMakeBackup(ByVal sender As Object, ByVal e As FActionArgs)
        End Sub


        ' 撤消执行 ,由子类重写
        Protected Overrides Sub OnUndo(ByVal sender As Object, ByVal e As FActionArgs)

            m_e.Shape.Style.CopyFrom(m_e.OldStyle)

        End Sub

    End Class

End Namespace
