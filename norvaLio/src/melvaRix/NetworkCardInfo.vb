Imports System.Net.NetworkInformation

Namespace melvaRix
''' <summary>
''' The network card's serial: the hardware address of the first card that is not loopback.
''' </summary>
Public Class NetworkCardInfo
    Public Function GetSerial() As String
        For Each oCard As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces
            If oCard.NetworkInterfaceType <> NetworkInterfaceType.Loopback Then
                Return oCard.GetPhysicalAddress.ToString
            End If
        Next
        Return ""
    End Function
End Class
End Namespace
