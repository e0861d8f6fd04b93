''' <summary>
''' Files and folders of the program (g_App.FileManager): the program folder, the user settings
''' file MySetting.ini (Ini) and the server settings file ServerInfo.ini.
''' </summary>
Public Class CFileManager
    Public Const C_MySettingIni As String = "MySetting.ini"
    Public Const C_ServerInfoIni As String = "ServerInfo.ini"
    Private m_AppPath As String
    Private m_Ini As CSettingIni

    Public Sub New(ByVal sAppPath As String)
        m_AppPath = sAppPath.TrimEnd(IO.Path.DirectorySeparatorChar) & IO.Path.DirectorySeparatorChar
        m_Ini = New CSettingIni(m_AppPath & C_MySettingIni)
    End Sub

    ''' <summary>The program folder, ending in the platform's path separator.</summary>
    Public ReadOnly Property AppPath() As String
        Get
            Return m_AppPath
        End Get
    End Property

    ''' <summary>User settings (MySetting.ini): last values of forms, notices, company name.</summary>
    Public ReadOnly Property Ini() As CSettingIni
        Get
            Return m_Ini
        End Get
    End Property

    Public ReadOnly Property ServerInfoFile() As String
        Get
            Return m_AppPath & C_ServerInfoIni
        End Get
    End Property

    ''' <summary>The help document (Help\Help.uml), a page file of the drawing engine.</summary>
    Public ReadOnly Property HelpUmlFile() As String
        Get
            Return m_AppPath & "Help\Help.uml"
        End Get
    End Property

    ''' <summary>Working files of the user (Doc beside the program), created on first use.</summary>
    Public ReadOnly Property DocPath() As String
        Get
            Dim s As String = m_AppPath & "Doc\"
            If Not IO.Directory.Exists(s) Then IO.Directory.CreateDirectory(s)
            Return s
        End Get
    End Property

    ''' <summary>The folder of the upgrade tool (012 is built in AutoUpgrade under the program; it restarts the program from the folder above).</summary>
    Public ReadOnly Property AutoUpgradePath() As String
        Get
            Return IO.Path.Combine(m_AppPath, "AutoUpgrade") & IO.Path.DirectorySeparatorChar
        End Get
    End Property

    Public ReadOnly Property AutoUpgradeExeFile() As String
        Get
            Return AutoUpgradePath & "VIPCardAutoUpgradeEx.exe"
        End Get
    End Property

    Public Function GetTempPath() As String
        Return lbBasicFunctions_V1.lbnFuncs.lbcIO.SafePath(IO.Path.GetTempPath())
    End Function
End Class

''' <summary>The user settings file; a value not yet written reads as "".</summary>
Public Class CSettingIni
    Inherits [LIB].[Lib].CIni

    Public Sub New(ByVal sFileName As String)
        MyBase.New(sFileName)
    End Sub

    Public Overloads Function ReadValue(ByVal sSection As String, ByVal sKey As String) As String
        Return ReadValue(sSection, sKey, "")
    End Function

    ''' <summary>Setting nIndex of a form (splitter positions, options): section FormSets, key "form name_index".</summary>
    Public Property FormSets(ByVal oForm As Form, ByVal nIndex As Integer) As String
        Get
            Return ReadValue("FormSets", oForm.Name & "_" & nIndex, "")
        End Get
        Set(ByVal value As String)
            WriteValue("FormSets", oForm.Name & "_" & nIndex, value)
        End Set
    End Property
End Class
