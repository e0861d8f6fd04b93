''' <summary>
''' The seller's branding and the account the program is registered under (g_App.AgentInfo),
''' read from ServerInfo.ini [AgentInfo]; pictures from files named there, beside the program.
''' </summary>
Public Class CAgentInfo
    Private m_Ini As [LIB].[Lib].CIni
    Private m_AppPath As String

    Public Sub New(ByVal sServerInfoFile As String, ByVal sAppPath As String)
        m_Ini = New [LIB].[Lib].CIni(sServerInfoFile)
        m_AppPath = sAppPath
    End Sub

    Private Function Value(ByVal sKey As String, Optional ByVal sDefault As String = "") As String
        Return m_Ini.ReadValue("AgentInfo", sKey, sDefault)
    End Function

    Private Function Picture(ByVal sKey As String) As Image
        Dim sFile As String = Value(sKey)
        If sFile = "" OrElse Not IO.File.Exists(m_AppPath & sFile) Then Return Nothing
        Return Image.FromFile(m_AppPath & sFile)
    End Function

    Public Function VersionName() As String
        Return Value("VersionName", "会员管理系统")
    End Function
    Public Function RegAccountNo() As String
        Return Value("RegAccountNo")
    End Function
    Public Function AllowChangeAccountNo() As Boolean
        Return Val(m_Ini.ReadValue("AccountNoInfo", "AllowChangeAccount", "0")) > 0
    End Function
    Public Function AgentID() As Integer
        Return CInt(Val(Value("AgentID", "0")))
    End Function
    Public Function AgentName() As String
        Return Value("AgentName")
    End Function
    Public Function AgentMidTitle() As String
        Return Value("AgentMidTitle")
    End Function
    Public Function AgentURL() As String
        Return Value("AgentURL")
    End Function
    Public ReadOnly Property LoginBackImage() As Image
        Get
            Return Picture("LoginBackImage")
        End Get
    End Property
    Public Function LoginBackInternetImg() As Image
        Return Picture("LoginBackInternetImg")
    End Function
    Public Function LtdSmallIcon() As Icon
        Dim sFile As String = Value("LtdSmallIcon")
        If sFile = "" OrElse Not IO.File.Exists(m_AppPath & sFile) Then Return Nothing
        Return New Icon(m_AppPath & sFile)
    End Function
End Class
