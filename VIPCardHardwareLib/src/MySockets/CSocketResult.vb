Namespace MySockets
Public Enum lbeSocketType As Byte
    ClientSocket
    ServerSocket
End Enum
Public Enum lbeSocketResultID As Byte
    OK
    PortUsed
    None '还没有结果(监听未开始)
End Enum
''' <summary>
''' Returned by Start with Msg left empty, so callers get display text through gGetResultMsg.
''' </summary>
Public Class CSocketResult
    Public ResultID As lbeSocketResultID
    Public Msg As String = ""
    Public Sub New(ByVal eResultID As lbeSocketResultID, ByVal sMsg As String)
        ResultID = eResultID
        Msg = sMsg
    End Sub
    ''' <summary>
    ''' Maps a result to a user message: only PortUsed has text, and every other value gives an
    ''' empty string.
    ''' </summary>
    Public Shared Function gGetResultMsg(ByVal eResultID As lbeSocketResultID) As String
        Select Case eResultID
            Case lbeSocketResultID.OK
                Return ""
            Case lbeSocketResultID.PortUsed
                Return "程序已经开启(端口已经打开。)"
            Case Else
                Return ""
        End Select
    End Function
End Class
End Namespace
