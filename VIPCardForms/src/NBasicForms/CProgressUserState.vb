' Carries a sender and a command type, which are fixed when the object is built, plus writable
' progress-bar bounds, a current value and status text. The bounds and value start at zero and the
' text starts empty.
Namespace NBasicForms
Public Class CProgressUserState
    Protected m_Sender As Object = Nothing
    Protected m_UserCmdType As lbeUserCmdType = lbeUserCmdType.None
    Public ReadOnly Property UserCmdType() As lbeUserCmdType
        Get
            Return m_UserCmdType
        End Get
    End Property

    Public ReadOnly Property Sender() As Object
        Get
            Return m_Sender
        End Get
    End Property
    Public PBMaxValue As Integer = 0
    Public PBMinValue As Integer = 0
    Public PBValue As Integer = 0
    Public UserStatus As String = ""

    ''' <summary>
    ''' Outside derived classes, the sender and command type can be set only here, while the
    ''' progress fields can still be changed later.
    ''' </summary>
    Public Sub New(ByVal oSender As Object, ByVal eUserCmdType As lbeUserCmdType)
        m_Sender = oSender
        m_UserCmdType = eUserCmdType
    End Sub
End Class
End Namespace
