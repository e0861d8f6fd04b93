' Stand-in for the caller-ID telephone box SDK (BriSDKLib, a Windows DLL driving the box on a
' phone line) that 013's call-in log window opens. There is no such box here: opening finds no
' device, so no channel is listed and no call event is ever posted to the window.

Imports System.Runtime.InteropServices
Imports System.Text

Namespace VIPCardForms.lbnCallIn
    Public Class BriSDKLib
        ''' <summary>An event the box posts (message 3024): channel, event type, result, data text.</summary>
        <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi)> _
        Public Structure TBriEvent_Data
            Public uChannelID As Short
            Public lEventType As Integer
            Public lResult As Integer
            <MarshalAs(UnmanagedType.ByValArray, SizeConst:=256)> Public szData() As Byte
        End Structure

        Public Shared Function QNV_OpenDevice(ByVal uDevType As Integer, ByVal uValue As Integer, ByVal szValue As String) As Integer
            Return 0
        End Function
        Public Shared Function QNV_CloseDevice(ByVal uDevType As Integer, ByVal uValue As Integer) As Integer
            Return 0
        End Function
        Public Shared Function QNV_DevInfo(ByVal uChannelID As Integer, ByVal uDevInfoType As Integer) As Integer
            Return 0
        End Function
        Public Shared Function QNV_Event(ByVal uChannelID As Short, ByVal uType As Integer, ByVal lValue As Integer, ByVal pInValue As String, ByVal pOutValue As StringBuilder, ByVal lBufSize As Integer) As Integer
            Return 0
        End Function
    End Class
End Namespace
