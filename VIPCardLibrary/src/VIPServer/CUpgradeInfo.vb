Namespace VIPServer.Registry
    ''' <summary>
    ''' The installed version of the program and the instructions it leaves for the upgrade tool
    ''' (012): kept as [Version] / [Upgrade] sections of UpgradeInfo.ini, beside the program for
    ''' LoadFromFile / SaveToFile, in the upgrader's folder for WriteUpgCmdsToFile / LoadUpgCmdsFromFile.
    ''' </summary>
    Public Class CUpgradeInfo
        Public Const C_FileName As String = "UpgradeInfo.ini"
        Private ReadOnly m_AppPath As String

        Public OldVersionNbr As Integer = 0
        Public OldSubVersionNbr As Integer = 0
        Public NewVersionNbr As Integer = 0
        Public NewSubVersionNbr As Integer = 0
        Public RegisterID As Integer = 0
        Public OldProfessionID As Integer = 0
        Public NewProfessionID As Integer = 0
        Public NewEffectDate As String = ""
        ''' <summary>1: the upgrade also changes the database.</summary>
        Public NeedUpdateDB As Integer = 0
        Public ConnectionString As String = ""
        Public VipCardExeFileName As String = ""
        ''' <summary>The folder of the program to upgrade.</summary>
        Public ClientAppPath As String = ""

        Public Sub New(ByVal sAppPath As String)
            m_AppPath = sAppPath
            ClientAppPath = sAppPath
        End Sub

        Public Function GetUpgradeInfoFile(ByVal sPath As String) As String
            Return lbBasicFunctions_V1.lbnFuncs.lbcIO.SafePath(sPath) & C_FileName
        End Function

        Private Sub ReadVersion(ByVal oIni As [LIB].[Lib].CIni)
            OldVersionNbr = CInt(Val(oIni.ReadValue("Version", "OldVersionNbr", "0")))
            OldSubVersionNbr = CInt(Val(oIni.ReadValue("Version", "OldSubVersionNbr", "0")))
            NewVersionNbr = CInt(Val(oIni.ReadValue("Version", "NewVersionNbr", "0")))
            NewSubVersionNbr = CInt(Val(oIni.ReadValue("Version", "NewSubVersionNbr", "0")))
            RegisterID = CInt(Val(oIni.ReadValue("Version", "RegisterID", "0")))
        End Sub

        Private Sub WriteVersion(ByVal oIni As [LIB].[Lib].CIni)
            oIni.WriteValue("Version", "OldVersionNbr", CStr(OldVersionNbr))
            oIni.WriteValue("Version", "OldSubVersionNbr", CStr(OldSubVersionNbr))
            oIni.WriteValue("Version", "NewVersionNbr", CStr(NewVersionNbr))
            oIni.WriteValue("Version", "NewSubVersionNbr", CStr(NewSubVersionNbr))
            oIni.WriteValue("Version", "RegisterID", CStr(RegisterID))
        End Sub

        Public Sub LoadFromFile()
            ReadVersion(New [LIB].[Lib].CIni(GetUpgradeInfoFile(m_AppPath)))
        End Sub

        ''' <summary>Writes the installed version to the program's folder; after an upgrade (012) the new version is the installed one.</summary>
        Public Sub SaveToFile()
            If NewVersionNbr > 0 Then OldVersionNbr = NewVersionNbr : OldSubVersionNbr = NewSubVersionNbr
            WriteVersion(New [LIB].[Lib].CIni(GetUpgradeInfoFile(ClientAppPath)))
        End Sub

        ''' <summary>Writes the version and the upgrade instructions to sFile.</summary>
        Public Sub WriteUpgCmdsToFile(ByVal sFile As String)
            Dim oIni As New [LIB].[Lib].CIni(sFile)
            WriteVersion(oIni)
            oIni.WriteValue("Upgrade", "OldProfessionID", CStr(OldProfessionID))
            oIni.WriteValue("Upgrade", "NewProfessionID", CStr(NewProfessionID))
            oIni.WriteValue("Upgrade", "NewEffectDate", NewEffectDate)
            oIni.WriteValue("Upgrade", "NeedUpdateDB", CStr(NeedUpdateDB))
            oIni.WriteValue("Upgrade", "ConnectionString", ConnectionString)
            oIni.WriteValue("Upgrade", "VipCardExeFileName", VipCardExeFileName)
            oIni.WriteValue("Upgrade", "ClientAppPath", ClientAppPath)
        End Sub

        ''' <summary>Reads what WriteUpgCmdsToFile wrote.</summary>
        Public Sub LoadUpgCmdsFromFile(ByVal sFile As String)
            Dim oIni As New [LIB].[Lib].CIni(sFile)
            ReadVersion(oIni)
            OldProfessionID = CInt(Val(oIni.ReadValue("Upgrade", "OldProfessionID", "0")))
            NewProfessionID = CInt(Val(oIni.ReadValue("Upgrade", "NewProfessionID", "0")))
            NewEffectDate = oIni.ReadValue("Upgrade", "NewEffectDate", "")
            NeedUpdateDB = CInt(Val(oIni.ReadValue("Upgrade", "NeedUpdateDB", "0")))
            ConnectionString = oIni.ReadValue("Upgrade", "ConnectionString", "")
            VipCardExeFileName = oIni.ReadValue("Upgrade", "VipCardExeFileName", "")
            ClientAppPath = oIni.ReadValue("Upgrade", "ClientAppPath", "")
        End Sub
    End Class
End Namespace
