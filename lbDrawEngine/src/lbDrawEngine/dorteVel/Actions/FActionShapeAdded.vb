' An undoable insertion of a shape into the container that was its ParentContainer when the action
' was built. OnExecTask adds the shape to that container's ShapeList, and OnUndo removes it.
' OnMakeBackup is empty.
Imports lbDrawEngine.dorteVel.Shapes

Namespace lbDrawEngine.dorteVel.Actions

    ''' <summary>
    ''' 增加形状
    ''' </summary>
    ''' <remarks></remarks>
    Public Class FActionShapeAdded
        Inherits FActionBase

        '================================
        Private m_Shape As RptShapeBase
        Private m_ParentContainer As RptContainerBase
 

        '-------------------------------

        Public Sub New(ByVal oActionMgr As FActionManager, ByVal oShape As RptShapeBase)
            MyBase.New(oActionMgr, "LocationChanged", 0, 0)

            m_Shape = oShape
            ' The container is captured here, so execute and undo keep targeting it even if the
            ' shape's ParentContainer changes later. If the shape has no container at
            ' construction, this stays Nothing and execute or undo fails with a null reference.
            m_ParentContainer = m_Shape.ParentContainer
        End Sub

        '----------------------------

        '执行方法，由子类重写
        Protected Overrides Sub OnExecTask(ByVal sender As Object, ByVal e As FActionArgs)

            m_ParentContainer.ShapeList.Add(m_Shape)

        End Sub
        '执行之前做一个备份
        Protected Overrides Sub OnMakeBackup(ByVal sender As Object, ByVal e As FActionArgs)
 
        End Sub


        ' 撤消执行 ,由子类重写
        Protected Overrides Sub OnUndo(ByVal sender As Object, ByVal e As FActionArgs)

            m_ParentContainer.ShapeList.Remove(m_Shape)

        End Sub

    End Class

End Namespace
