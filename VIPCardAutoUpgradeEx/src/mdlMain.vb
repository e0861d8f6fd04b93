' Entry point for the upgrade tool. It creates the shared application object, loads upgrade
' commands from a file in the application folder, and connects to the server address read from the
' settings file. It then shows the upgrade form modally and finally disconnects and releases the
' database. InitApp must run before anything touches g_App, and Main and ConnectToServer both call
' it first.
Imports VIPCardLibrary.VIPServer.Registry

Imports lbDataAccessHelper
Imports lbBasicFunctions_V1.lbnFuncs
Imports lbDataAccessHelper_V2
Imports VIPCardLibrary

Module mdlMain
    '连接数据库的参数名
    Public g_App As TVIPSystemSvrApplication
    Public Const C_ServerName As String = "127.0.0.1"
    Public Const C_FirebirdPortNum As String = "3050"

    Public P_ServerName As String = C_ServerName
    Public P_DBFileLocation1 As String = "" '主文件路径
    Public P_DBFileLocation2 As String = "" '更新文件路径

    Public P_MultiUserSupport As Boolean = False

    Public C_ServerIPs() As String = {C_ServerName & ":本机", "203.0.113.10:电信", "203.0.113.11:联通"}
    Public C_ServerNames() As String = {"本机", "电信", "联通"}

    ''' <summary>
    ''' Read once when the module initialises, from the settings file in the startup folder, falling
    ''' back to the local address.
    ''' </summary>
    Public C_ServerIP As String = New [LIB].[Lib].CIni(SafePath(Application.StartupPath) & TVIPCardSvrApplicationLib.C_SettingFile).ReadValue(TVIPCardSvrApplicationLib.C_SettingSection, "ServerIP", C_ServerName)
    Public g_UpgradeInfo As CUpgradeInfo

    <STAThread()>
    Sub Main(ByVal args() As String)
        InitApp()

        g_UpgradeInfo = New CUpgradeInfo("")
        ' Needs g_App from InitApp, since the file path comes from g_App.AppPath.
        g_UpgradeInfo.LoadUpgCmdsFromFile(g_UpgradeInfo.GetUpgradeInfoFile(g_App.AppPath))
        If g_App.ConnectToServer(C_ServerIP) Then
            g_App.DB.DisplayErrorMsgBox = False
            Dim fm As frmUpgrade = New frmUpgrade
            fm.ShowDialog()
            g_App.DB.Disconnect()
            g_App.DB.ReleaseResouce()
        Else
            Console.WriteLine("不能连接到升级服务器!!!")
        End If
    End Sub

    Sub InitApp()
        If g_App Is Nothing Then
            g_App = New TVIPSystemSvrApplication
            g_App.MsgBoxTitle = "会员管理工具"
        End If
    End Sub

    Function ConnectToServer(ByVal sServerIP As String) As Boolean
        ' Entries such as those in C_ServerIPs carry a ":label" suffix, which is stripped before
        ' connecting.
        sServerIP = Trim(LeftString(sServerIP, ":"))

        InitApp()
        ConnectToServer = g_App.ConnectToServer(sServerIP)
        If ConnectToServer Then
            ' Main calls g_App.ConnectToServer directly, so this menu loading and Init run only
            ' through this function.
            g_App.UR.Funcs.LoadFromFile(GetMenuFile, True)
            g_App.Init()
        End If
    End Function
    Function GetMenuFile() As String
        GetMenuFile = SafePath(g_App.AppPath) & "Menus\FuncList.mnu"
    End Function
End Module
