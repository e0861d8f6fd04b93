Namespace VIPServer.Registry
    ''' <summary>
    ''' The instruction file of an upgrade: the main program (smAutoUpgrade) writes it beside the
    ''' upgrade tool, the tool (012) reads it, upgrades the client in ClientAppPath and deletes it.
    ''' </summary>
    Partial Public Class CUpgradeInfo
        Private Const C_CmdsSection As String = "UpgradeCmds"

        Public OldProfessionID As Integer = 0
        Public NewProfessionID As Integer = 0
        Public NewEffectDate As Date = Date.MinValue
        ''' <summary>1: the client database is upgraded too.</summary>
        Public NeedUpdateDB As Integer = 0
        ''' <summary>The client's program folder (the folder this object was made for, unless set).</summary>
        Public ClientAppPath As String = ""
        ''' <summary>The client's program file name, under which VIPCardForms is written back.</summary>
        Public VipCardExeFileName As String = ""
        ''' <summary>The connection string of the client's database.</summary>
        Public ConnectionString As String = ""

        Public Sub WriteUpgCmdsToFile(ByVal sFile As String)
            If ClientAppPath = "" Then ClientAppPath = m_AppPath
            Dim oIni As New [LIB].[Lib].CIni(sFile)
            oIni.WriteValue(C_CmdsSection, "RegisterID", CStr(RegisterID))
            oIni.WriteValue(C_CmdsSection, "OldProfessionID", CStr(OldProfessionID))
            oIni.WriteValue(C_CmdsSection, "OldVersionNbr", CStr(OldVersionNbr))
            oIni.WriteValue(C_CmdsSection, "OldSubVersionNbr", CStr(OldSubVersionNbr))
            oIni.WriteValue(C_CmdsSection, "NeedUpdateDB", CStr(NeedUpdateDB))
            oIni.WriteValue(C_CmdsSection, "ClientAppPath", ClientAppPath)
            oIni.WriteValue(C_CmdsSection, "VipCardExeFileName", VipCardExeFileName)
            oIni.WriteValue(C_CmdsSection, "ConnectionString", ConnectionString)
        End Sub

        ''' <summary>Reads the instruction file; afterwards this object stands for the client's folder.</summary>
        Public Sub LoadUpgCmdsFromFile(ByVal sFile As String)
            Dim oIni As New [LIB].[Lib].CIni(sFile)
            RegisterID = CInt(Val(oIni.ReadValue(C_CmdsSection, "RegisterID", "0")))
            OldProfessionID = CInt(Val(oIni.ReadValue(C_CmdsSection, "OldProfessionID", "0")))
            OldVersionNbr = CInt(Val(oIni.ReadValue(C_CmdsSection, "OldVersionNbr", "0")))
            OldSubVersionNbr = CInt(Val(oIni.ReadValue(C_CmdsSection, "OldSubVersionNbr", "0")))
            NeedUpdateDB = CInt(Val(oIni.ReadValue(C_CmdsSection, "NeedUpdateDB", "0")))
            ClientAppPath = oIni.ReadValue(C_CmdsSection, "ClientAppPath", "")
            VipCardExeFileName = oIni.ReadValue(C_CmdsSection, "VipCardExeFileName", "")
            ConnectionString = oIni.ReadValue(C_CmdsSection, "ConnectionString", "")
            If ClientAppPath <> "" Then m_AppPath = ClientAppPath
        End Sub
    End Class
End Namespace
