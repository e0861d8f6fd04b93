''' <summary>The application object's SMS supplier and this computer's devices.</summary>
Partial Public Class TVIPCardApplicationLib
    ''' <summary>The supplier the SMS settings name (its MsgEnabled: SMS switched on).</summary>
    Public ReadOnly Property MsgSupplier() As Sys.Msg.CMsgSupplierBase
        Get
            Return Sys.Msg.CMsgSupplierCreator.CreateMsgSupplier(Me)
        End Get
    End Property

    Private m_Hardware As Sys.CHardware
    ''' <summary>The devices of this computer (cash drawer, customer display, scale).</summary>
    Public ReadOnly Property Hardware() As Sys.CHardware
        Get
            If m_Hardware Is Nothing Then m_Hardware = New Sys.CHardware(Me)
            Return m_Hardware
        End Get
    End Property
End Class
