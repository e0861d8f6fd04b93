' An undoable removal of a shape from the container that was its ParentContainer when the action
' was built. OnExecTask removes the shape from that container's ShapeList, and OnUndo adds it
' back. OnMakeBackup is empty.
Imports lbDrawEngine.dorteVel.Shapes

Namespace lbDrawEngine.dorteVel.Actions

    ''' <summary>
    ''' ShapeList移走形状
    ''' </summary>
    ''' <remarks></remarks>
    Public Class FActionShapeRemoved
        Inherits FActionBase

        '================================
        Private m_Shape As RptShapeBase
        Private m_ParentContainer As RptContainerBase


        '-------------------------------

        Public Sub New(ByVal oActionMgr As FActionManager, ByVal oShape As RptShapeBase)
            MyBase.New(oActionMgr, "LocationChanged", 0, 0)

            m_Shape = oShape
            ' The container is read before OnExecTask removes the shape, so undo knows where to
            ' add it back. If it is Nothing at this point, execute and undo fail with a null
            ' reference.
            m_ParentContainer = m_Shape.ParentContainer
        End Sub

        '----------------------------

        '执行方法，由子类重写
        Protected Overrides Sub OnExecTask(ByVal sender As Object, ByVal e As FActionArgs)

            m_ParentContainer.ShapeList.Remove(m_Shape)

        End Sub
        '执行之前做一个备份
        Protected Overrides Sub OnMakeBackup(ByVal sender As Object, ByVal e As FActionArgs)

        End Sub


        ' 撤消执行 ,由子类重写
        Protected Overrides Sub OnUndo(ByVal sender As Object, ByVal e As FActionArgs)

            ' Add appends rather than inserting at the old index, so after undo the shape may sit
            ' at a different place in ShapeList.
            m_ParentContainer.ShapeList.Add(m_Shape)

        End Sub

    End Class

End Namespace
