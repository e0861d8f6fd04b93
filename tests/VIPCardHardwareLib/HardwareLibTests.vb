Imports System.Threading
Imports VIPCardHardwareLib.MySockets

Public Class HardwareLibTests
    Implements IAddConnectedPC, IExecServerCmd

    Private ReadOnly m_Users As New CRegisterUserInfoList
    Private ReadOnly m_Received As New ManualResetEvent(False)
    Private m_ServerCmd As CUserCmd

    Private Sub AddClientPC(o As CUserInfo) Implements IAddConnectedPC.AddClientPC
        SyncLock m_Users : m_Users.AddUserInfo(o) : End SyncLock
    End Sub
    Private Function Exists(o As CUserInfo) As Boolean Implements IAddConnectedPC.Exists
        SyncLock m_Users : Return m_Users.ContainsUserInfo(o) : End SyncLock
    End Function
    Private Sub UpdateClientPC(o As CUserInfo) Implements IAddConnectedPC.UpdateClientPC
        SyncLock m_Users : m_Users.UpdateUserInfo(o) : End SyncLock
    End Sub
    Private Sub RemoveClientPC(o As CUserInfo) Implements IAddConnectedPC.RemoveClientPC
        SyncLock m_Users : m_Users.RemoveUserInfo(o) : End SyncLock
    End Sub
    Private Function FindExisted(o As CUserInfo) As CUserInfo Implements IAddConnectedPC.FindExisted
        SyncLock m_Users : Return m_Users.FindUserInfo(o.RegisterID, o.UserID) : End SyncLock
    End Function
    Private Function CheckConnectedCount(o As CUserInfo) As Boolean Implements IAddConnectedPC.CheckConnectedCount
        Return True
    End Function
    Private Sub ExecServerCmd(o As CUserCmd) Implements IExecServerCmd.ExecServerCmd
        m_ServerCmd = o : m_Received.Set()
    End Sub
    Private Sub SafeLogout() Implements IExecServerCmd.SafeLogout
    End Sub

    Private Shared Function Listen(oSocket As CDoubleSocket) As Thread
        Dim t As New Thread(Sub() oSocket.Start()) With {.IsBackground = True}
        t.Start() : Thread.Sleep(300)
        Return t
    End Function

    Private Function SendLogin(oClient As CDoubleSocket, eCmd As CUserCmd.lbeClientCmdType, sPC As String) As CUserCmd
        Dim oCmd As New CUserCmd(7, 3, eCmd) With {.PCName = sPC}
        Return oClient.SendCmd("127.0.0.1", CDoubleSocket.C_ServerListonPort, oCmd)
    End Function

    ' Login over loopback is allowed and the PC is registered; the same user again is rejected;
    ' a forced login from another PC is allowed and sends ForceLogout to the first PC's client socket.
    <Fact>
    Public Sub LoginCommandsTravelOverLoopback()
        Dim oServer As New CDoubleSocket(CType(Me, IAddConnectedPC))
        Dim oClient As New CDoubleSocket(CType(Me, IExecServerCmd))
        Listen(oServer) : Listen(oClient)
        Try
            Dim oResult = SendLogin(oClient, CUserCmd.lbeClientCmdType.Login, "PC1")
            Assert.Equal(CUserCmd.lbeServerCmdType.AllowLogin, oResult.ServerCmdType)
            Assert.Equal("PC1", oResult.PCName)
            Thread.Sleep(300)
            Assert.Equal("127.0.0.1", m_Users.FindUserInfo(7, 3).IP4)

            Assert.Equal(CUserCmd.lbeServerCmdType.RejectIt, SendLogin(oClient, CUserCmd.lbeClientCmdType.Login, "PC2").ServerCmdType)

            Assert.Equal(CUserCmd.lbeServerCmdType.AllowLogin, SendLogin(oClient, CUserCmd.lbeClientCmdType.LoginForce, "PC2").ServerCmdType)
            Assert.True(m_Received.WaitOne(5000))
            Assert.Equal(CUserCmd.lbeServerCmdType.ForceLogout, m_ServerCmd.ServerCmdType)
            Assert.Equal("PC1", m_ServerCmd.PCName)
        Finally
            oServer.StopListen() : oClient.StopListen()
        End Try
    End Sub

    ' A command longer than the 257-byte socket buffer (a long notice text) reaches the server
    ' whole, and its reply comes back whole.
    <Fact>
    Public Sub LongCommandTravelsWhole()
        Dim oServer As New CDoubleSocket(CType(Me, IAddConnectedPC))
        Dim oClient As New CDoubleSocket(CType(Me, IExecServerCmd))
        Listen(oServer)
        Try
            Dim sNotice As String = New String("通"c, 200)
            Dim oCmd As New CUserCmd(7, 3, CUserCmd.lbeClientCmdType.Login) With {.PCName = "PC1", .Content = sNotice}
            Dim oResult = oClient.SendCmd("127.0.0.1", CDoubleSocket.C_ServerListonPort, oCmd)
            Assert.Equal(CUserCmd.lbeServerCmdType.AllowLogin, oResult.ServerCmdType)
            Assert.Equal(sNotice, oResult.Content)
        Finally
            oServer.StopListen()
        End Try
    End Sub

    ' The recording button is joined to its handler: a click starts recording and enables Stop.
    <Fact>
    Public Sub KinescopeButtonStartsRecording()
        Using f As New VIPCardHardwareLib.lbnDevices.WinVideo.frmVedioDemo
            f.Show()
            Dim btn = Function(s As String) CType(f.Controls.Find(s, True)(0), Button)
            Assert.False(btn("btnKinescopeStop").Enabled)
            btn("btnKinescopeBegin").PerformClick()
            Assert.False(btn("btnKinescopeBegin").Enabled)
            Assert.True(btn("btnKinescopeStop").Enabled)
        End Using
    End Sub
End Class
