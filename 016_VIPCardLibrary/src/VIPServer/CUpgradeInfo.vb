Namespace VIPServer.Registry
    ''' <summary>
    ''' What the program knows of its installed version and a pending upgrade, kept in
    ''' UpgradeInfo.ini beside the program (the upgrade tool 012 reads and writes it too).
    ''' </summary>
    Partial Public Class CUpgradeInfo
        Public Const C_FileName As String = "UpgradeInfo.ini"
        Private m_AppPath As String

        Public OldVersionNbr As Integer = 0
        Public OldSubVersionNbr As Integer = 0
        Public NewVersionNbr As Integer = 0
        Public NewSubVersionNbr As Integer = 0
        Public RegisterID As Integer = 0

        Public Sub New(ByVal sAppPath As String)
            m_AppPath = sAppPath
        End Sub

        Public Function GetUpgradeInfoFile(ByVal sAppPath As String) As String
            Return lbBasicFunctions_V1.lbnFuncs.lbcIO.SafePath(sAppPath) & C_FileName
        End Function

        Public Sub LoadFromFile()
            Dim oIni As New [LIB].[Lib].CIni(GetUpgradeInfoFile(m_AppPath))
            OldVersionNbr = CInt(Val(oIni.ReadValue("Version", "OldVersionNbr", "0")))
            OldSubVersionNbr = CInt(Val(oIni.ReadValue("Version", "OldSubVersionNbr", "0")))
            NewVersionNbr = CInt(Val(oIni.ReadValue("Version", "NewVersionNbr", "0")))
            NewSubVersionNbr = CInt(Val(oIni.ReadValue("Version", "NewSubVersionNbr", "0")))
            RegisterID = CInt(Val(oIni.ReadValue("Version", "RegisterID", "0")))
        End Sub

        Public Sub SaveToFile()
            ' After an upgrade (012) the new version is the one installed.
            If NewVersionNbr > 0 Then OldVersionNbr = NewVersionNbr : OldSubVersionNbr = NewSubVersionNbr
            Dim oIni As New [LIB].[Lib].CIni(GetUpgradeInfoFile(m_AppPath))
            oIni.WriteValue("Version", "OldVersionNbr", CStr(OldVersionNbr))
            oIni.WriteValue("Version", "OldSubVersionNbr", CStr(OldSubVersionNbr))
            oIni.WriteValue("Version", "NewVersionNbr", CStr(NewVersionNbr))
            oIni.WriteValue("Version", "NewSubVersionNbr", CStr(NewSubVersionNbr))
            oIni.WriteValue("Version", "RegisterID", CStr(RegisterID))
        End Sub
    End Class
End Namespace
