Namespace MySockets
''' <summary>
''' A command plus the network address it came from.
''' </summary>
Public Class CUserInfo
    Inherits CUserCmd
    Public IP4 As String = ""
    Public Port As Integer = 0
    '连入的信息
    Public IP6 As String = ""
    Public State As Byte = 0
    Public Sub New(ByVal oUserCmd As CUserCmd)
        MyBase.CopyFrom(oUserCmd)
    End Sub
    ''' <summary>
    ''' Takes the address and port from the accepted connection; IP6 is left empty.
    ''' </summary>
    Public Sub New(ByVal oUserCmd As CUserCmd, ByVal oIPEndPoint As Net.IPEndPoint)
        MyBase.CopyFrom(oUserCmd)
        IP4 = oIPEndPoint.Address.ToString
        Port = oIPEndPoint.Port
        IP6 = ""
    End Sub
    ''' <summary>
    ''' Copies the address fields too; State is left unchanged.
    ''' </summary>
    Public Sub CopyFrom(ByVal oSour As CUserInfo)
        MyBase.CopyFrom(oSour)
        IP4 = oSour.IP4
        Port = oSour.Port
        IP6 = oSour.IP6
    End Sub
End Class
End Namespace
