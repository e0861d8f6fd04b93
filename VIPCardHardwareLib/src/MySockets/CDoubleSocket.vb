Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.IO
Namespace MySockets
''' <summary>
''' Runs a TCP listener that reads one CUserCmd per connection. In server mode it answers login,
''' forced-login and logout requests and keeps the connected-PC list through IAddConnectedPC; in
''' client mode it passes each received command to IExecServerCmd without replying.
''' </summary>
Public Class CDoubleSocket
    ''' <summary>
    ''' Set only by the server-mode constructor. In server mode a Nothing value means connections
    ''' are read but never answered.
    ''' </summary>
    Protected m_IAddConnectedPC As IAddConnectedPC = Nothing
    ''' <summary>
    ''' Set only by the client-mode constructor; receives commands pushed to the client port.
    ''' </summary>
    Protected m_IExecServerCmd As IExecServerCmd = Nothing
    Private m_SocketType As lbeSocketType = lbeSocketType.ClientSocket
    Private m_TcpListener As TcpListener 'Socket绑定
    Private Const C_BufferSize As Integer = 256  'Socket的缓冲区大小
    ''' <summary>
    ''' A server listens on 12998 and a client on 12999, so both can run on one machine; the server
    ''' sends forced-logout commands to a client's 12999.
    ''' </summary>
    Public Const C_ServerListonPort As Integer = 12998  '监听端口
    Public Const C_ClientListonPort As Integer = 12999  '监听端口
    Private m_LocalIpAddress As IPAddress

    ''' <summary>
    ''' Server mode: Start listens on C_ServerListonPort and handles login bookkeeping through the
    ''' given callbacks.
    ''' </summary>
    Public Sub New(ByVal oIAddConnectedPC As IAddConnectedPC)
        Me.New(lbeSocketType.ServerSocket)
        m_IAddConnectedPC = oIAddConnectedPC
    End Sub
    ''' <summary>
    ''' Client mode: Start listens on C_ClientListonPort and forwards the commands received there.
    ''' </summary>
    Public Sub New(ByVal oIExecServerCmd As IExecServerCmd)
        Me.New(lbeSocketType.ClientSocket)
        m_IExecServerCmd = oIExecServerCmd
    End Sub
    ''' <summary>
    ''' Both modes bind to IPAddress.Any, so the listener accepts on every local interface.
    ''' </summary>
    Private Sub New(ByVal eSocketType As lbeSocketType)
        m_SocketType = eSocketType
        m_LocalIpAddress = IPAddress.Any
        '窗体以服务器方式运行
        If m_SocketType = lbeSocketType.ServerSocket Then
            m_LocalIpAddress = IPAddress.Any
        End If
    End Sub
    Public Function GetLocalIP() As String
        Return m_LocalIpAddress.ToString
    End Function
    ''' <summary>
    ''' Blocks the calling thread for as long as it listens. Each accepted connection is handed to a
    ''' thread-pool worker, so a slow peer does not hold up the next accept.
    ''' </summary>
    Public Function Start() As CSocketResult
        Dim nPort As Integer = IIf(m_SocketType = lbeSocketType.ServerSocket, C_ServerListonPort, C_ClientListonPort)
        m_TcpListener = New TcpListener(m_LocalIpAddress, nPort) 'Listener
        Dim oSocketResult As CSocketResult = New CSocketResult(lbeSocketResultID.OK, "")
        Try
            m_TcpListener.Start() 'Listener启动
            ' The loop has no exit of its own: Start returns only after an exception leaves it,
            ' such as the one AcceptTcpClient raises when StopListen stops the listener.
            Do While (True) '无限循环接收数据
                ' A new buffer is made per connection because the worker keeps it after the loop
                ' moves on. VB sizes arrays by upper bound, so 256 gives 257 bytes.
                Dim arrBufferOfServer(C_BufferSize) As Byte
                Dim oTclient As TcpClient = m_TcpListener.AcceptTcpClient '请求Socket连接
                Dim oDoubleSocketArgs As CDoubleSocketArgs = New CDoubleSocketArgs(oTclient, arrBufferOfServer)
                ThreadPool.QueueUserWorkItem(AddressOf ThreadProcessSocket, oDoubleSocketArgs)
            Loop
        Catch ex As Exception
            ' Every exception, not only a busy port, yields PortUsed.
            oSocketResult.ResultID = lbeSocketResultID.PortUsed
        Finally
            m_TcpListener.Stop() 'Listener停止
        End Try
        Return oSocketResult
    End Function
    ''' <summary>
    ''' Callable from another thread to end a blocking Start.
    ''' </summary>
    Public Sub StopListen()
        If Not m_TcpListener Is Nothing Then
            m_TcpListener.Stop() 'Listener停止
        End If
    End Sub
    ''' <summary>
    ''' Opens a new connection per command, writes it and waits for one reply command. Returns
    ''' Nothing when the host is unreachable or the peer closes before a full reply, since
    ''' EndOfStreamException is an IOException.
    ''' </summary>
    Public Function SendCmd(ByVal sConnIP As String, ByVal nPort As Integer, ByVal oUserCmd As CUserCmd) As CUserCmd
        Dim oTClient As TcpClient = Nothing
        Try
            oTClient = New TcpClient(sConnIP, nPort)
            Dim oSoketBuffer As Byte() = oUserCmd.ToBuffer
            Dim oNetworkStream As NetworkStream = oTClient.GetStream
            oNetworkStream.Write(oSoketBuffer, 0, oSoketBuffer.Length)
            ' CreateCmd is overridable, so a subclass gets its reply in its own type.
            Dim oResultCmd As CUserCmd = oUserCmd.CreateCmd
            ' The reply is read whole from the stream: it may come in several segments.
            oResultCmd.Read(New BinaryReader(oNetworkStream))
            oNetworkStream.Close()
            oTClient.Close()
            Return oResultCmd
        Catch ex As ArgumentNullException
            Return Nothing
        Catch ex As SocketException
            Return Nothing
        Catch ex As IOException
            Return Nothing
        Finally
            If Not oTClient Is Nothing Then
                oTClient.Close()
            End If
        End Try
    End Function
    '异步处理Socket命令
    Public Sub ThreadProcessSocket(ByVal oDoubleSocketArgs As CDoubleSocketArgs)
        ' Runs on a pool thread for one accepted connection: it reads a single command, then
        ' either answers it on the same stream or hands it off, and the connection is closed.
        Dim tcpClient As TcpClient
        Dim oIPEndPoint As IPEndPoint
        tcpClient = oDoubleSocketArgs.tcpClient
        ' The endpoint was captured when the args were built, so it stays known after the client
        ' is closed.
        oIPEndPoint = oDoubleSocketArgs.IpEndPoint
        oDoubleSocketArgs.EmptyBuffer()
        ' Set when the client-mode branch has already closed the connection, so Finally does not
        ' close it again.
        Dim bIsAsycn As Boolean = False
        Try
            Dim bytesRead = 0
            Dim networkStream As NetworkStream = tcpClient.GetStream
            ' 获取传递过来的数据 
            ' Peek only waits for it; the command is then read whole from the stream, as it may be
            ' longer than the buffer or come in several segments.
            bytesRead = tcpClient.Client.Receive(oDoubleSocketArgs.Buffer, SocketFlags.Peek)

            ' Zero means the peer closed without sending anything, and nothing is answered.
            If bytesRead <> 0 Then
                Dim oClientCmd As New CUserCmd
                oClientCmd.Read(New BinaryReader(networkStream))
#Region "命令处理"
                ' The reply reuses the received command, so it echoes the caller's RegisterID,
                ' UserID, PCName and Content, with only ServerCmdType (and, for unknown types,
                ' Content) changed.
                If m_SocketType = lbeSocketType.ServerSocket Then
                    '处理客户端断开连接
                    If Not m_IAddConnectedPC Is Nothing Then
                        ' Carries the caller's address and port, which are used later to reach
                        ' that PC with a forced logout.
                        Dim oUserInfo As New CUserInfo(oClientCmd, oIPEndPoint)
                        oUserInfo.CmdTime = Now
                        ' Decisions are made here and answered at once. List changes run on pool
                        ' threads, so the reply can be written before the list is updated.
                        Select Case oClientCmd.ClientCmdType
                            Case CUserCmd.lbeClientCmdType.Login
                                ' Plain Login refuses a user already logged in; for example, the
                                ' same RegisterID and UserID arriving from another PC gets
                                ' RejectIt.
                                If m_IAddConnectedPC.Exists(oUserInfo) Then
                                    oClientCmd.ServerCmdType = CUserCmd.lbeServerCmdType.RejectIt
                                Else
                                    If m_IAddConnectedPC.CheckConnectedCount(oUserInfo) Then
                                        oClientCmd.ServerCmdType = CUserCmd.lbeServerCmdType.AllowLogin
                                        ThreadPool.QueueUserWorkItem(AddressOf OnAddClientPC, oUserInfo)
                                    Else
                                        oClientCmd.ServerCmdType = CUserCmd.lbeServerCmdType.MoreThanMaxConnCount
                                    End If
                                End If
                            ' LoginForce lets the newcomer in even when the user is already logged
                            ' in; the old session is told to log out on another thread.
                            Case CUserCmd.lbeClientCmdType.LoginForce
                                If m_IAddConnectedPC.Exists(oUserInfo) Then
                                    Dim oExistedUserInfo As CUserInfo = m_IAddConnectedPC.FindExisted(oUserInfo)
                                    '将用户重复登录命令发送到主已经登录PC上面
                                    oClientCmd.ServerCmdType = CUserCmd.lbeServerCmdType.AllowLogin
                                    Dim oForceLogoutCmdArgs As CForceLogoutCmdArgs = New CForceLogoutCmdArgs(oExistedUserInfo, oUserInfo)
                                    ThreadPool.QueueUserWorkItem(AddressOf OnSendLogoutCmdToclient, oForceLogoutCmdArgs)
                                    oClientCmd.ServerCmdType = CUserCmd.lbeServerCmdType.AllowLogin
                                Else
                                    If m_IAddConnectedPC.CheckConnectedCount(oUserInfo) Then
                                        oClientCmd.ServerCmdType = CUserCmd.lbeServerCmdType.AllowLogin
                                        ThreadPool.QueueUserWorkItem(AddressOf OnAddClientPC, oUserInfo)
                                    Else
                                        oClientCmd.ServerCmdType = CUserCmd.lbeServerCmdType.MoreThanMaxConnCount
                                    End If
                                End If
                            ' Logout is always acknowledged; the list is only touched if the user
                            ' is present.
                            Case CUserCmd.lbeClientCmdType.Logout
                                oClientCmd.ServerCmdType = CUserCmd.lbeServerCmdType.AllowLogout
                                If m_IAddConnectedPC.Exists(oUserInfo) Then
                                    ThreadPool.QueueUserWorkItem(AddressOf OnRemoveClientPC, oUserInfo)
                                End If
                            ' Any other client type, including None, gets AllowIt with a fixed
                            ' Content.
                            Case Else
                                oClientCmd.ServerCmdType = CUserCmd.lbeServerCmdType.AllowIt
                                oClientCmd.Content = "This is a testing!"
                        End Select
                        Dim bufferOfReturn() As Byte = oClientCmd.ToBuffer
                        networkStream.Write(bufferOfReturn, 0, bufferOfReturn.Length)
                    End If
                    '处理收银台的返回
                Else
                    ' Client mode: the connection is closed without a reply before the command is
                    ' executed, so a sender waiting in SendCmd gets Nothing.
                    If Not m_IExecServerCmd Is Nothing Then
                        tcpClient.Close()
                        bIsAsycn = True
                        ThreadPool.QueueUserWorkItem(AddressOf OnExecServerCmd, oClientCmd)
                    End If
                End If
#End Region
            End If
        Catch ex As Exception
            ' Errors are only traced; the connection is still closed in Finally.
            System.Diagnostics.Trace.TraceError(ex.ToString())
        Finally
            If Not bIsAsycn Then
                tcpClient.Close()
            End If
        End Try
    End Sub
#Region " 被异步唤醒的事件"
    ''' <summary>
    ''' Bundles the two sessions for the single-parameter QueueUserWorkItem callback.
    ''' </summary>
    Public Class CForceLogoutCmdArgs
        Private m_ExistedUserInfo As CUserInfo
        Private m_UserInfo As CUserInfo
        Public Sub New(ByVal oExistedUserInfo As CUserInfo, ByVal oUserInfo As CUserInfo)
            m_ExistedUserInfo = oExistedUserInfo
            m_UserInfo = oUserInfo
        End Sub
        Public ReadOnly Property ExistedUserInfo() As CUserInfo
            Get
                Return m_ExistedUserInfo
            End Get
        End Property
        Public ReadOnly Property UserInfo() As CUserInfo
            Get
                Return m_UserInfo
            End Get
        End Property
    End Class
    ''' <summary>
    ''' When PC names differ, e.g. existing "A" and new "B", it sends ForceLogout to A's IP4 on
    ''' C_ClientListonPort and removes A. In every case the record is then updated with the new
    ''' session's details.
    ''' </summary>
    Public Sub OnSendLogoutCmdToclient(ByVal oForceLogoutCmdArgs As CForceLogoutCmdArgs)
        Dim oExistedUserInfo As CUserInfo = oForceLogoutCmdArgs.ExistedUserInfo
        Dim oUserInfo As CUserInfo = oForceLogoutCmdArgs.UserInfo
        If oExistedUserInfo.PCName <> oUserInfo.PCName Then
            Dim oClientCmd As New CUserCmd()
            ' Only the command fields are copied, so the logout carries the existing session's
            ' RegisterID, UserID and PCName; its reply is ignored.
            oClientCmd.CopyFrom(oExistedUserInfo)
            oClientCmd.ServerCmdType = CUserCmd.lbeServerCmdType.ForceLogout
            SendCmd(oExistedUserInfo.IP4, C_ClientListonPort, oClientCmd)
            If Not m_IAddConnectedPC Is Nothing Then
                m_IAddConnectedPC.RemoveClientPC(oExistedUserInfo)
            End If
        End If
        OnUpdateClientPC(oUserInfo)
    End Sub
    ''' <summary>
    ''' The On* handlers are thread-pool targets; each does nothing when no IAddConnectedPC was
    ''' supplied.
    ''' </summary>
    Public Sub OnAddClientPC(ByVal oUserInfo As CUserInfo)
        If Not m_IAddConnectedPC Is Nothing Then
            m_IAddConnectedPC.AddClientPC(oUserInfo)
        End If
    End Sub
    Public Sub OnUpdateClientPC(ByVal oUserInfo As CUserInfo)
        If Not m_IAddConnectedPC Is Nothing Then
            m_IAddConnectedPC.UpdateClientPC(oUserInfo)
        End If
    End Sub
    Public Sub OnRemoveClientPC(ByVal oUserInfo As CUserInfo)
        If Not m_IAddConnectedPC Is Nothing Then
            m_IAddConnectedPC.RemoveClientPC(oUserInfo)
        End If
    End Sub
    ''' <summary>
    ''' Thread-pool target for client mode.
    ''' </summary>
    Public Sub OnExecServerCmd(ByVal oCmd As CUserCmd)
        If Not m_IExecServerCmd Is Nothing Then
            m_IExecServerCmd.ExecServerCmd(oCmd)
        End If
    End Sub
#End Region
    Public Function GetHostName() As String
        Return Dns.GetHostName()
    End Function
End Class
''' <summary>
''' Carries an accepted client and its buffer from the accept loop to ThreadProcessSocket.
''' </summary>
Public Class CDoubleSocketArgs
    Private m_tcpClient As TcpClient
    Private m_IPEndPoint As IPEndPoint
    Public Buffer() As Byte
    ''' <summary>
    ''' Sets every byte, from 0 through the upper bound, to zero.
    ''' </summary>
    Public Sub EmptyBuffer()
        For i As Integer = 0 To Buffer.GetUpperBound(0)
            Buffer(i) = 0
        Next
    End Sub
    Public Sub New(ByVal oTcpClient As TcpClient, ByVal arrBuffer() As Byte)
        m_tcpClient = oTcpClient
        ' Read while the connection is open; the implicit cast assumes an IP endpoint.
        m_IPEndPoint = oTcpClient.Client.RemoteEndPoint
        Buffer = arrBuffer
    End Sub

    Public ReadOnly Property tcpClient() As TcpClient
        Get
            Return m_tcpClient
        End Get
    End Property

    Public ReadOnly Property IpEndPoint() As IPEndPoint
        Get
            Return m_IPEndPoint
        End Get
    End Property
End Class
End Namespace
