Option Strict On
Option Explicit On

Imports System.Net.Sockets

Namespace MySockets
''' <summary>
''' Client-side receiver for commands pushed to the client port.
''' </summary>
Public Interface IExecServerCmd
    ''' <summary>
    ''' Called from a pool thread after the connection has been closed.
    ''' </summary>
    Sub ExecServerCmd(ByVal oUserCmd As CUserCmd)
    Sub SafeLogout()
End Interface
''' <summary>
''' Server-side store of logged-in PCs. Exists, FindExisted and CheckConnectedCount are called on
''' the connection's thread, and the add, update and remove methods from pool threads, so calls can
''' overlap.
''' </summary>
Public Interface IAddConnectedPC
    Sub AddClientPC(ByVal oUserInfo As CUserInfo)
    Function Exists(ByVal oUserInfo As CUserInfo) As Boolean
    Sub UpdateClientPC(ByVal oUserInfo As CUserInfo)
    Sub RemoveClientPC(ByVal oUserInfo As CUserInfo)
    Function FindExisted(ByVal oUserInfo As CUserInfo) As CUserInfo
    ''' <summary>
    ''' True when another session may be admitted; False makes the login reply MoreThanMaxConnCount.
    ''' </summary>
    Function CheckConnectedCount(ByVal oUserInfo As CUserInfo) As Boolean
End Interface
Friend Class Program
    ''' <summary>
    ''' Assigns value to target and returns it, for use inside expressions.
    ''' </summary>
    Private Shared Function InlineAssignHelper(Of T)(ByRef target As T, ByVal value As T) As T
        target = value
        Return value
    End Function
    ''' <summary>
    ''' Shared counterpart of CDoubleSocket.SendCmd. The Using block disposes the client on every
    ''' exit, and unreachable hosts or short replies give Nothing.
    ''' </summary>
    Public Shared Function SendCmd(ByVal sConnIP As String, ByVal nPort As Integer, ByVal oUserCmd As CUserCmd) As CUserCmd
        Try
            Using oTClient As New TcpClient(sConnIP, nPort)
            Dim oSoketBuffer As Byte() = oUserCmd.ToBuffer
            Dim oNetworkStream As NetworkStream = oTClient.GetStream
            oNetworkStream.Write(oSoketBuffer, 0, oSoketBuffer.Length)
            Dim oResultCmd As CUserCmd = oUserCmd.CreateCmd
            ' The reply is read whole from the stream: it may come in several segments.
            oResultCmd.Read(New System.IO.BinaryReader(oNetworkStream))
            oNetworkStream.Close()
            oTClient.Close()
            Return oResultCmd
            End Using
        Catch ex As ArgumentNullException
            Return Nothing
        Catch ex As SocketException
            Return Nothing
        Catch ex As System.IO.IOException
            Return Nothing
        End Try
    End Function
End Class
End Namespace
