' Extends the row and column position event data with the Windows Forms key-press arguments, so
' one handler gets both the key and the cell position; the key-press arguments can be replaced
' afterwards.
Imports System.Windows.Forms
Namespace lbnCommon
Public Class PositionKeyPressEventArgs
    Inherits PositionEventArgs
    Private m_KeyPressArgs As KeyPressEventArgs
    Public Sub New(ByVal p_KeyPressArge As KeyPressEventArgs, ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer)
        MyBase.New(nRowIndex, nColumnIndex)
        m_KeyPressArgs = p_KeyPressArge
    End Sub
    Public Property KeyPressEventArgs() As KeyPressEventArgs
        Get
            Return m_KeyPressArgs
        End Get
        Set(ByVal Value As KeyPressEventArgs)
            m_KeyPressArgs = Value
        End Set
    End Property
End Class
End Namespace
