Imports System.IO
Namespace MySockets
'用户命令
Public Class CUserCmd
    ''' <summary>
    ''' Sent as one byte, so values must stay within 0 to 255 and match on both ends.
    ''' </summary>
    Public Enum lbeClientCmdType As Byte
        None
        Login
        Logout
        LoginForce
    End Enum
    Public Enum lbeServerCmdType As Byte
        None
        AllowIt
        RejectIt
        AllowLogin
        AllowLogout
        ForceLogout
        SysNotice
        MoreThanMaxConnCount
    End Enum
    ''' <summary>
    ''' Fields are listed in the order Write emits them: RegisterID, UserID, both type bytes,
    ''' PCName, Content. CmdTime is not sent.
    ''' </summary>
    Public RegisterID As Integer = 0
    Public UserID As Integer = 0
    Public ClientCmdType As lbeClientCmdType = lbeClientCmdType.None
    Public ServerCmdType As lbeServerCmdType = lbeServerCmdType.None
    Public CmdTime As Date
    Public PCName As String = ""
    Public Content As String = ""
    '创建登入登出时创建
    Public Sub New(ByVal nRegisterID As Integer, _
                   ByVal nUserID As Integer, _
                   ByVal eCmdType As lbeClientCmdType)
        RegisterID = nRegisterID
        UserID = nUserID
        ClientCmdType = eCmdType
        CmdTime = Now
        Content = ""
        PCName = ""
    End Sub
    '外挂控件时需要
    Public Sub New()
        Clear()
    End Sub
    '清除数据
    Public Sub Clear()
        RegisterID = 0
        UserID = 0
        ClientCmdType = lbeClientCmdType.None
        ServerCmdType = lbeServerCmdType.None
        CmdTime = Now
        Content = ""
        PCName = ""
    End Sub
    '从文件读取命令
    Public Sub Read(ByVal rd As BinaryReader)
        Clear()
        Try
            RegisterID = rd.ReadInt32
            UserID = rd.ReadInt32
            ClientCmdType = CType(rd.ReadByte, lbeClientCmdType)
            ServerCmdType = CType(rd.ReadByte, lbeServerCmdType)
            PCName = rd.ReadString
            Content = rd.ReadString
        Catch ex As Exception
            Clear()
            Throw
        End Try
    End Sub
    '写入到文件
    Public Sub Write(ByVal wt As BinaryWriter)
        Try
            wt.Write(RegisterID)
            wt.Write(UserID)
            wt.Write(CByte(ClientCmdType))
            wt.Write(CByte(ServerCmdType))
            wt.Write(PCName)
            wt.Write(Content)
        Catch ex As Exception
        End Try
    End Sub
    '进行序列化
    Public Function ToBuffer() As Byte()
        Dim lbcWriter As New lbcMemoryWriter(9)
        Dim wt As BinaryWriter = lbcWriter.GetBinWriter
        Write(wt)
        wt.Flush()
        wt.Close()
        Dim bReturn As Byte() = lbcWriter.GetBuffer
        lbcWriter.Dispose()
        lbcWriter = Nothing
        Return bReturn
    End Function
    '从缓冲区初始化里面的数据
    Public Sub FromBuffer(ByVal arrBuffer() As Byte)
        Dim lbcReader As New lbcMemoryReader(arrBuffer)
        Read(lbcReader.GetBinReader)
        lbcReader.Dispose()
        lbcReader = Nothing
    End Sub
    '创建命令
    Public Overridable Function CreateCmd() As CUserCmd
        Return New CUserCmd
    End Function
    '从源里面复制数值
    Public Sub CopyFrom(ByVal oSour As CUserCmd)
        UserID = oSour.UserID
        RegisterID = oSour.RegisterID
        ClientCmdType = oSour.ClientCmdType
        ServerCmdType = oSour.ServerCmdType
        PCName = oSour.PCName

        CmdTime = oSour.CmdTime
        Content = oSour.Content
    End Sub
    '获取登录主键
    Public Overridable Function UniqueKey() As String
        Return RegisterID & "_" & UserID
    End Function
End Class
End Namespace
