' An undoable rename. OnExecTask assigns NewName and NewText to the shape, and OnUndo assigns
' OldName and OldText. OnMakeBackup is empty because the args carry both states.
Imports lbDrawEngine.dorteVel.Shapes

Namespace lbDrawEngine.dorteVel.Actions

    Public Class FActionNameTextChanged
        Inherits FActionBase

        Private m_e As RptShapeNameTextArgs

        Public Sub New(ByVal oActionMgr As FActionManager, ByVal e As RptShapeNameTextArgs)
            MyBase.New(oActionMgr, "Name_TextChanged", 0, 0)

            m_e = e

        End Sub

        '执行方法，由子类重写
        Protected Overrides Sub OnExecTask(ByVal sender As Object, ByVal e As FActionArgs)

            ' Name and Text are always set together, in the same order, both on execute and on
            ' undo.
            m_e.Shape.Name = m_e.NewName
            m_e.Shape.Text = m_e.NewText

        End Sub
        '执行之前做一个备份
        Protected Overrides Sub OnMakeBackup(ByVal sender As Object, ByVal e As FActionArgs)
        End Sub


        ' 撤消执行 ,由子类重写
        Protected Overrides Sub OnUndo(ByVal sender As Object, ByVal e As FActionArgs)

            m_e.Shape.Name = m_e.OldName
            m_e.Shape.Text = m_e.OldText

        End Sub

    End Class

End Namespace
