' Routes control input to one mouse operation at a time using two slots. m_MouseSignObject holds
' the operation armed before a press, and m_MouseOPObject holds the one actually running. A
' Create...Sign call arms an operation, typically one of the lazily created Default... instances.
' MouseDown, double-click and key events copy the armed object into the running slot and forward
' to it, while MouseMove always goes to the armed object. MouseUp, DragDrop and DragOver reach the
' running object only when OpIsStart is true. Each MouseUp ends in Reset, which clears both slots
' and the sign, so every gesture has to be armed again.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing

Namespace lbDrawEngine.dorteVel.Shapes
Public Class RptMouseOPManager
    Implements IRptContainer

#Region "成员变量"
    Private m_DefaultMouseResize As RptMouseResizeShape '同时用于矩形线条的调节
    Private m_DefaultMouseMove As RptMouseMoveShape
    Private m_DefaultMouseCreateShape As RptMouseCreateShape
    Private m_DefaultMouseOPForPart As RptMouseOPForPart
    Private m_DefaultMouseScrollShape As RptMouseScrollShape
    Private m_DefaultMouseResizeRowCol As RptMouseResizeRowCol

    ''' <summary>
    ''' None means nothing is armed; both OpIsStart and HasMouseSign need a value other than None.
    ''' </summary>
    Private m_MouseSign As lbeMouseSign = lbeMouseSign.None
    Protected m_Root As IRoot
    Protected m_MouseSignObject As RptMouseOPBase = Nothing '在没有开始真正操作时操作算子即MouseDown前.。即判断控件状态标志对象
    Protected m_MouseOPObject As RptMouseOPBase        '操鼠标控件状态后对象
#End Region

#Region "公有属性:"
    Private m_PressControlKey As Boolean = False
    Public Property PressControlKey() As Boolean
        Get
            Return m_PressControlKey
        End Get
        Set(ByVal Value As Boolean)
            m_PressControlKey = Value
        End Set
    End Property

    Private m_PressShiftKey As Boolean = False
    Public Property PressShiftKey() As Boolean
        Get
            Return m_PressShiftKey
        End Get
        Set(ByVal Value As Boolean)
            m_PressShiftKey = Value
        End Set
    End Property

    Private m_KeyCode As Keys
    Public Property KeyCode() As Keys
        Get
            Return m_KeyCode
        End Get
        Set(ByVal Value As Keys)
            m_KeyCode = Value
        End Set
    End Property

    ''' <summary>
    ''' Copies the modifier and key state from a key event so operations can read it later through
    ''' these properties; ResetKeyDown clears it.
    ''' </summary>
    Public Sub CopyKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        PressControlKey = e.Control
        PressShiftKey = e.Shift
        KeyCode = e.KeyCode
    End Sub

    Public ReadOnly Property ShapeCreator() As RptShapeCreator
        Get
            Return Root.ShapeCreator
        End Get
    End Property

    Public ReadOnly Property DefaultMouseResizeShape() As RptMouseResizeShape
        Get
            ' Created on first read and kept for the life of the manager, so every caller shares
            ' one instance and its state; the other Default... properties work the same way.
            If m_DefaultMouseResize Is Nothing Then m_DefaultMouseResize = New RptMouseResizeShape(Me)
            Return m_DefaultMouseResize
        End Get
    End Property

    Public ReadOnly Property DefaultMouseResizeRowCol() As RptMouseResizeRowCol
        Get
            If m_DefaultMouseResizeRowCol Is Nothing Then m_DefaultMouseResizeRowCol = New RptMouseResizeRowCol(Me)
            Return m_DefaultMouseResizeRowCol
        End Get
    End Property

    Public ReadOnly Property DefaultMouseMoveShape() As RptMouseMoveShape
        Get
            If m_DefaultMouseMove Is Nothing Then m_DefaultMouseMove = New RptMouseMoveShape(Me)
            Return m_DefaultMouseMove
        End Get
    End Property

    Public ReadOnly Property DefaultMouseCreateShape() As RptMouseCreateShape
        Get
            If m_DefaultMouseCreateShape Is Nothing Then m_DefaultMouseCreateShape = New RptMouseCreateShape(Me)
            Return m_DefaultMouseCreateShape
        End Get
    End Property

    Public ReadOnly Property DefaultMouseScrollShape() As RptMouseScrollShape
        Get
            If m_DefaultMouseScrollShape Is Nothing Then m_DefaultMouseScrollShape = New RptMouseScrollShape(Me)
            Return m_DefaultMouseScrollShape
        End Get
    End Property

    Public ReadOnly Property DefaultMouseOPForPart() As RptMouseOPForPart
        Get
            If m_DefaultMouseOPForPart Is Nothing Then m_DefaultMouseOPForPart = New RptMouseOPForPart(Me)
            Return m_DefaultMouseOPForPart
        End Get
    End Property

    ''' <summary>
    ''' True only when a sign is set and an operation is running, which makes it false after Reset
    ''' or ResetOPOnly.
    ''' </summary>
    Public Function OpIsStart() As Boolean
        Return Not (m_MouseSign = lbeMouseSign.None OrElse m_MouseOPObject Is Nothing)
    End Function

    Public Function HasMouseSign() As Boolean
        Return Not (m_MouseSign = lbeMouseSign.None OrElse m_MouseSignObject Is Nothing)
    End Function

#End Region

#Region "鼠标事件"
    Public Sub MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Implements IRptContainer.MouseDown
        ' The armed operation becomes the running one at press time. This replaces any earlier
        ' running object, and sets the slot to Nothing when nothing is armed.
        m_MouseOPObject = m_MouseSignObject
        If m_MouseOPObject Is Nothing = False Then
            m_MouseOPObject.MouseDown(sender, e)
        End If
    End Sub

    Public Sub MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Implements IRptContainer.MouseMove
        ' Moves go to the armed operation rather than the running one, so an armed operation can
        ' update the cursor before any press. With nothing armed, the root's cursor is restored.
        If m_MouseSignObject Is Nothing = False Then
            m_MouseSignObject.MouseMove(sender, e)
        Else
            Root.RestoreCursor()
        End If
    End Sub

    Public Sub MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Implements IRptContainer.MouseUp
        If OpIsStart() = True Then  '启动后才能进行任务操作
            m_MouseOPObject.MouseUp(sender, e)
        End If
        ' Because of this Reset, a running operation has to finish all its work inside its own
        ' MouseUp.
        Reset() '无论启动与否，鼠标Up即重置.
    End Sub

    Public Sub DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Implements IRptContainer.DragDrop
        If OpIsStart() = True Then
            m_MouseOPObject.DragDrop(sender, e)
        End If
    End Sub

    Public Sub DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Implements IRptContainer.DragOver
        If OpIsStart() = True Then
            m_MouseOPObject.DragOver(sender, e)
        End If
    End Sub

    Public Sub DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Implements IRptContainer.DragEnter

    End Sub

    Public Sub DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Implements IRptContainer.DragLeave

    End Sub

    Public Sub GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Implements IRptContainer.GiveFeedback

    End Sub

    Public Sub MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Implements IRptContainer.MouseDoubleClick
        ' Double-click and each key handler below do the same hand-off from the armed slot to the
        ' running slot as MouseDown before forwarding.
        m_MouseOPObject = m_MouseSignObject
        If m_MouseOPObject Is Nothing = False Then
            m_MouseOPObject.MouseDoubleClick(sender, e)
        End If
    End Sub

    Public Sub KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Implements IRptContainer.KeyDown
        m_MouseOPObject = m_MouseSignObject
        If m_MouseOPObject Is Nothing = False Then
            m_MouseOPObject.KeyDown(sender, e)
        End If
    End Sub

    Public Sub KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Implements IRptContainer.KeyPress
        m_MouseOPObject = m_MouseSignObject
        If m_MouseOPObject Is Nothing = False Then
            m_MouseOPObject.KeyPress(sender, e)
        End If
    End Sub

    Public Sub KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Implements IRptContainer.KeyUp
        m_MouseOPObject = m_MouseSignObject
        If m_MouseOPObject Is Nothing = False Then
            m_MouseOPObject.KeyUp(sender, e)
        End If
    End Sub

    Public Sub PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Implements IRptContainer.PreviewKeyDown
        m_MouseOPObject = m_MouseSignObject
        If m_MouseOPObject Is Nothing = False Then
            m_MouseOPObject.PreviewKeyDown(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Returns False when nothing is armed, because the function then ends without a value.
    ''' </summary>
    Public Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        m_MouseOPObject = m_MouseSignObject
        If m_MouseOPObject Is Nothing = False Then
            Return m_MouseOPObject.ProcessCmdKey(msg, keyData)
        End If

    End Function
#End Region

#Region "创建鼠标操作控制器"
    Public Sub RestoreCursor()
        Root.RestoreCursor()
    End Sub

    Public Function CreateMouseResizeShapeSign(ByVal oMouseResizeShape As RptMouseResizeShape) As Boolean
        ' Returns False and changes nothing if this object is already armed. MouseSign is set
        ' first because a different sign triggers Reset, which clears m_MouseSignObject; the
        ' object has to be stored afterwards. If the sign is unchanged but the object differs, no
        ' Reset happens and only the object is replaced.
        If m_MouseSignObject Is oMouseResizeShape = True Then Return False
        MouseSign = lbeMouseSign.ResizeShape
        m_MouseSignObject = oMouseResizeShape
        Return True
    End Function

    Public Function CreateMouseResizeRowColSign(ByVal oMouseResizeRowCol As RptMouseResizeRowCol) As Boolean
        If m_MouseSignObject Is oMouseResizeRowCol = True Then Return False
        MouseSign = lbeMouseSign.ResizeRowCol
        m_MouseSignObject = oMouseResizeRowCol
        Return True
    End Function

    Public Function CreateMouseMoveShapeSign(ByVal oMouseMoveShape As RptMouseMoveShape) As Boolean
        If m_MouseSignObject Is oMouseMoveShape = True Then Return False
        MouseSign = lbeMouseSign.MoveShape
        m_MouseSignObject = oMouseMoveShape
        Return True
    End Function

    Public Function CreateMouseCreateShapeSign(ByVal oMouseCreateShape As RptMouseCreateShape) As Boolean
        If m_MouseSignObject Is oMouseCreateShape = True Then Return False
        MouseSign = lbeMouseSign.MouseCreateShape
        m_MouseSignObject = oMouseCreateShape
        Return True
    End Function

    Public Function CreateMouseOPForPart(ByVal oMouseOPForPart As RptMouseOPForPart) As Boolean
        If m_MouseSignObject Is oMouseOPForPart = True Then Return False
        MouseSign = lbeMouseSign.MouseOPForPart
        m_MouseSignObject = oMouseOPForPart
        Return True
    End Function

    ''' <summary>
    ''' Unlike the other arming methods, this also fills the running slot. OpIsStart is therefore
    ''' true at once, and MouseUp and drag events reach the scroll operation even without a press.
    ''' </summary>
    Public Function CreateMouseScrollSign(ByVal oMouseActiveShape As RptMouseScrollShape)
        If m_MouseSignObject Is oMouseActiveShape = True Then Return False
        MouseSign = lbeMouseSign.MouseScrollShape
        m_MouseSignObject = oMouseActiveShape
        m_MouseOPObject = oMouseActiveShape
        Return True
    End Function


    Public ReadOnly Property MouseSignObject() As RptMouseOPBase
        Get
            Return m_MouseSignObject
        End Get
    End Property

    Public Property MouseOPObject() As RptMouseOPBase
        Get
            Return m_MouseOPObject
        End Get
        Set(ByVal Value As RptMouseOPBase)
            ' Assigning the current object again is ignored; this setter does not touch the sign
            ' or the armed slot.
            If m_MouseOPObject Is Value Then Return
            m_MouseOPObject = Value
        End Set
    End Property
#End Region

#Region "Sub New"
    Public Sub New(ByVal oRoot As IRoot)
        m_Root = oRoot
    End Sub

    Public ReadOnly Property Root() As IRoot
        Get
            Return m_Root
        End Get
    End Property

#End Region

#Region "成员"

    Public Property MouseSign() As lbeMouseSign
        Get
            Return m_MouseSign
        End Get
        Set(ByVal Value As lbeMouseSign)
            ' Changing the sign first resets everything, including both slots. Assigning the
            ' current sign again does nothing.
            If Value = m_MouseSign Then Return
            Reset()
            ChangeMouseSign(Value)
        End Set
    End Property

    Private Sub ChangeMouseSign(ByVal eNewSign As lbeMouseSign)  '只用于MouseSign
        m_MouseSign = eNewSign
    End Sub

    Public Sub Reset()
        ' The running operation gets its own Reset before the slots are emptied. The cursor is
        ' restored only when a sign was set.
        If Not m_MouseOPObject Is Nothing Then m_MouseOPObject.Reset()
        If Not m_MouseSign = lbeMouseSign.None Then
            ChangeMouseSign(lbeMouseSign.None)
            Root.RestoreCursor()
        End If
        m_MouseOPObject = Nothing
        m_MouseSignObject = Nothing
    End Sub

    ''' <summary>
    ''' Drops the running operation but keeps the armed one and the sign. The next MouseUp skips
    ''' forwarding unless a press has moved the armed object in again.
    ''' </summary>
    Public Sub ResetOPOnly()
        m_MouseOPObject = Nothing
    End Sub

    ''' <summary>
    ''' Clears the key snapshot taken by CopyKeyDown.
    ''' </summary>
    Public Sub ResetKeyDown()
        m_PressControlKey = False
        m_PressShiftKey = False
        m_KeyCode = Keys.None
    End Sub
#End Region
End Class
End Namespace
