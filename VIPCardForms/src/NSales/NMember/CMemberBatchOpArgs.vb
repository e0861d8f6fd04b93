' Argument objects that pair a stored-value reason, fixed at construction and read through
' ReasonID, with a public single-precision operation value; the send-count subclass adds a member
' grade table that stays Nothing until a caller assigns it.
Namespace NSales.NMember
Public Class CMemberBatchOpArgs
    ''' <summary>操作原因</summary>
    Protected m_ReasonID As VIPCardLibrary.Enums.lbeStoredValReasonID
    Public ReadOnly Property ReasonID() As VIPCardLibrary.Enums.lbeStoredValReasonID
        Get
            Return m_ReasonID
        End Get
    End Property
    ''' <summary>操作值</summary>
    Public OpValue As Single = 0

    Public Sub New(ByVal nReasonID As VIPCardLibrary.Enums.lbeStoredValReasonID)
        m_ReasonID = nReasonID
        ' The one-argument form leaves OpValue at zero, matching its field initializer.
        OpValue = 0
    End Sub

    Public Sub New(ByVal nReasonID As VIPCardLibrary.Enums.lbeStoredValReasonID, _
                   ByVal fOpValue As Single)
        m_ReasonID = nReasonID
        OpValue = fOpValue
    End Sub
End Class

Public Class CMemberBatchOpSendCountArgs
    Inherits VIPCardForms.NSales.NMember.CMemberBatchOpArgs

    ''' <summary>会员等级明细表</summary>
    Public MemberGradeInitTbl As VIPCardLibrary.Sales.CMemberGradeInitTbl = Nothing

    Public Sub New(ByVal nReasonID As VIPCardLibrary.Enums.lbeStoredValReasonID)
        ' Only the reason is passed on, so OpValue starts at zero through the base one-argument
        ' constructor.
        MyBase.New(nReasonID)
    End Sub
End Class
End Namespace
