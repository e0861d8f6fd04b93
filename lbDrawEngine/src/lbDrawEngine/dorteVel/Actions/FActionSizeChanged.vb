' An undoable resize of a shape. OnExecTask assigns the Size from the captured RptShapeSizeArgs,
' and OnUndo assigns its oldSize. OnMakeBackup is empty because the args hold both sizes.
Imports lbDrawEngine.dorteVel.Shapes

Namespace lbDrawEngine.dorteVel.Actions
    ''' <summary>
    ''' 形状大小改变
    ''' </summary>
    ''' <remarks></remarks>
    Public Class FActionSizeChanged
        Inherits FActionBase

        Private m_e As RptShapeSizeArgs

        Public Sub New(ByVal oActionMgr As FActionManager, ByVal e As RptShapeSizeArgs)
            MyBase.New(oActionMgr, "BoundsChanged", 0, 0)

            m_e = e

        End Sub

        '执行方法，由子类重写
        Protected Overrides Sub OnExecTask(ByVal sender As Object, ByVal e As FActionArgs)

            ' Only Size is set, so the shape's location is left as it is on both execute and undo.
            m_e.Shape.Size = m_e.Size

        End Sub
        '执行之前做一个备份
        Protected Overrides Sub OnMakeBackup(ByVal sender As Object, ByVal e As FActionArgs)
        End Sub


        ' 撤消执行 ,由子类重写
        Protected Overrides Sub OnUndo(ByVal sender As Object, ByVal e As FActionArgs)

            m_e.Shape.Size = m_e.oldSize

        End Sub

    End Class

End Namespace
