' Passes mouse events to one shape that handles its own input; the shape is chosen with UpdateData
' or PartControl. Down, move and up go to the shape's own handlers. The press point is recorded on
' down and cleared on up, and the default cursor is shown while moving. With no shape set, the
' events only update the press point and the cursor.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing

Namespace lbDrawEngine.dorteVel.Shapes
Public Class RptMouseOPForPart
    Inherits RptMouseOPBase
    Private m_PartShape As RptShapeBase

    Public Sub New(ByVal oMouseOPManager As RptMouseOPManager)
        MyBase.New(oMouseOPManager)
    End Sub

    Public Sub UpdateData(ByVal oPartControl As RptShapeBase)
        m_PartShape = oPartControl
    End Sub

    Public Property PartControl() As RptShapeBase
        Get
            Return m_PartShape
        End Get
        Set(ByVal Value As RptShapeBase)
            If Value Is m_PartShape Then Return
            m_PartShape = Value
        End Set
    End Property

    Public Overrides Sub MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' The press point is recorded even when no shape is set.
        m_MouseDownPt = e.Location
        If m_PartShape Is Nothing = False Then
            m_PartShape.OnMouseDown(sender, e)
        End If
    End Sub

    Public Overrides Sub MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Root.UpdateCursor(MouseMoveCursor)
        If m_PartShape Is Nothing = False Then
            m_PartShape.OnMouseMove(sender, e)
        End If
    End Sub

    Public Overrides Sub MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        m_MouseDownPt = Point.Empty
        If m_PartShape Is Nothing = False Then
            m_PartShape.OnMouseUp(sender, e)
        End If

        ' The cursor is restored after the shape has handled the release.
        Root.RestoreCursor()
    End Sub

    Public Shared Function MouseMoveCursor() As Cursor
        Return CursorManager.DefaultCursor
    End Function

    Public Overrides ReadOnly Property OPShape() As RptShapeBase
        Get
            Return m_PartShape
        End Get
    End Property

End Class
End Namespace
