' Holds the single application object and the connection settings. InitApp creates g_App on first
' use and installs it. ConnectToServer connects through g_App and, on success, loads the menu
' function list from the program folder before calling Init.
Imports NT158

Module mdlMain

    Public g_App As TVIPCardApplication

    Public Const C_ServerName As String = "127.0.0.1"

    Public Const C_FirebirdPortNum As String = "3050"

    Public P_ServerName As String = C_ServerName
    Public P_PortNum As String = C_FirebirdPortNum

    Public P_DBFileLocation1 As String = ""
    Public P_DBFileLocation2 As String = ""
    Public P_MultiUserSupport As Boolean = False


    Public Sub InitApp()
        If (g_App Is Nothing) Then
            g_App = New TVIPCardApplication()
            g_App.MsgBoxTitle = "会员管理系统"
        End If



        ' These install calls run on every InitApp call, so on each ConnectToServer attempt too,
        ' not only when g_App is first created.
        g_App.InstallMe()

        g_App.InstallClientCustomApp()

    End Sub

    ''' <summary>
    ''' Each entry joins an address and a label with a colon, and the labels match C_ServerNames
    ''' index for index.
    ''' </summary>
    Public C_ServerIPs() As String = {"127.0.0.1:本机", "203.0.113.10:电信", "203.0.113.11:联通"}
    Public C_ServerNames() As String = {"本机", "电信", "联通"}


    Public C_Debug As Boolean = False

    Public Function ConnectToServer(ByVal sServerIP As String) As Boolean
        sServerIP = lbBasicFunctions_V1.lbnFuncs.lbcString.LeftString(sServerIP, ":")


        InitApp()

        Dim bOk As Boolean
        bOk = g_App.ConnectToServer(sServerIP)

        If (bOk) Then
            g_App.UR.Funcs.LoadFromFile(GetMenuFile, True)
            g_App.Init()
        End If
        Return bOk
    End Function

    Public Function ConnectToServer(ByVal sServerIP As String, ByVal oRegistryRecord As VIPCardLibrary.VIPServer.Registry.CRegistryTbl.CRegistryRecord) As Boolean

        ' This overload passes the address on as given, together with the registry record, to
        ' ConnectToServerExtend.
        InitApp()

        Dim bOk As Boolean
        bOk = g_App.ConnectToServerExtend(sServerIP, oRegistryRecord)

        If (bOk) Then
            g_App.UR.Funcs.LoadFromFile(GetMenuFile, True)
            g_App.Init()
        End If
        Return bOk
    End Function

    Public Function GetMenuFile() As String
        Return lbBasicFunctions_V1.lbnFuncs.lbcIO.SafePath(Application.StartupPath) + "Menus\FuncList.mnu"
    End Function

    Public Function ProgramIsRunning() As Boolean

        ' The returned array includes this process, so a UBound above 0 means at least two
        ' processes share the name. With only this one running, UBound is 0.
        If UBound(Diagnostics.Process.GetProcessesByName(Diagnostics.Process.GetCurrentProcess.ProcessName)) > 0 Then
            Return True
        End If

        Return False

    End Function

    Public Function CurrentProcessName() As String
        Return Diagnostics.Process.GetCurrentProcess.ProcessName
    End Function

End Module
