' An undoable move of a shape. OnExecTask assigns the Location from the captured
' RptShapeLocationArgs, and OnUndo assigns its OldLocation. OnMakeBackup is empty because the args
' already hold both positions.
Imports lbDrawEngine.dorteVel.Shapes

Namespace lbDrawEngine.dorteVel.Actions

    ''' <summary>
    ''' 形状位置改变
    ''' </summary>
    ''' <remarks></remarks>
    Public Class FActionLocationChanged
        Inherits FActionBase

        ''' <summary>
        ''' Captured at construction and read on every execute and undo, so its Location and
        ''' OldLocation must not change afterward.
        ''' </summary>
        Private m_e As RptShapeLocationArgs

        Public Sub New(ByVal oActionMgr As FActionManager, ByVal e As RptShapeLocationArgs)
            MyBase.New(oActionMgr, "LocationChanged", 0, 0)

            m_e = e

        End Sub

        '执行方法，由子类重写
        Protected Overrides Sub OnExecTask(ByVal sender As Object, ByVal e As FActionArgs)

            m_e.Shape.Location = m_e.Location

        End Sub
        '执行之前做一个备份
        Protected Overrides Sub OnMakeBackup(ByVal sender As Object, ByVal e As FActionArgs)
        End Sub


        ' 撤消执行 ,由子类重写
        Protected Overrides Sub OnUndo(ByVal sender As Object, ByVal e As FActionArgs)

            m_e.Shape.Location = m_e.OldLocation

        End Sub

    End Class

End Namespace
