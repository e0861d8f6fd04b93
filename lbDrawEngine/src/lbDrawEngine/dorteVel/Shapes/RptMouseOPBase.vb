' Base for a single mouse operation driven by RptMouseOPManager. The manager forwards control
' events to the operation object it has armed or started. Each subclass has to supply MouseDown,
' MouseMove, MouseUp and the shape it acts on. The other handlers are empty overridables, so an
' operation reacts only to the events it overrides. Root is read through the manager passed to the
' constructor.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing

Namespace lbDrawEngine.dorteVel.Shapes
Public MustInherit Class RptMouseOPBase
    Protected m_MouseOPManager As RptMouseOPManager

#Region "属性"
    Public MustOverride ReadOnly Property OPShape() As RptShapeBase
#End Region


    Public Sub New(ByVal oMouseOPManager As RptMouseOPManager)
        m_MouseOPManager = oMouseOPManager
    End Sub

    Public ReadOnly Property Root() As IRoot
        Get
            Return m_MouseOPManager.Root
        End Get
    End Property

#Region "鼠标事件"
    ''' <summary>
    ''' Subclasses set this on press and put Point.Empty back on release. The move and create
    ''' operations ignore pointer moves while it is empty.
    ''' </summary>
    Protected m_MouseDownPt As Point = Point.Empty   ' Mouse Down以事的鼠标位置？(用于改进鼠标捕获及鼠标竞争？)
    Public ReadOnly Property MouseDownPt() As Point
        Get
            Return m_MouseDownPt
        End Get
    End Property

    Public MustOverride Sub MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
    Public MustOverride Sub MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
    Public MustOverride Sub MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)

    Public ReadOnly Property MouseOPManager() As RptMouseOPManager
        Get
            Return m_MouseOPManager
        End Get
    End Property

    ''' <summary>
    ''' Does nothing by default; the manager calls it on the running operation when it resets.
    ''' </summary>
    Public Overridable Sub Reset()

    End Sub

    ''' <summary>
    ''' With no body this returns False, so keys go unhandled unless a subclass overrides it.
    ''' </summary>
    Public Overridable Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean

    End Function

    Public Overridable Sub MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs)

    End Sub

    Public Overridable Sub KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub

    Public Overridable Sub KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    End Sub

    Public Overridable Sub KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    End Sub

    Public Overridable Sub PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
    End Sub

    Public Overridable Sub GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs)
    End Sub

    Public Overridable Sub DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
    End Sub

    Public Overridable Sub DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
    End Sub

    Public Overridable Sub DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
    End Sub

    Public Overridable Sub DragLeave(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
#End Region
End Class
End Namespace
