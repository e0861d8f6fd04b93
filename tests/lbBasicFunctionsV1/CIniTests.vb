Imports System.IO
Imports [LIB].[Lib]

Public Class CIniTests
    ''' <summary>Missing file, section or key read as the default; writes add or replace keys and keep the other lines.</summary>
    <Fact>
    Public Sub WritesAndReadsKeysKeepingTheRestOfTheFile()
        Dim sFile As String = Path.Combine(NewTempDir(), "ServerInfo.ini")
        Dim oIni As New CIni(sFile)
        Assert.Equal("dflt", oIni.ReadValue("AccountNoInfo", "ProgramStarted", "dflt"))
        File.WriteAllLines(sFile, {"; servers", "[Servers]", "Server1 = 127.0.0.1", "", "[AccountNoInfo]", "ProgramStarted=0"})
        Assert.Equal("127.0.0.1", oIni.ReadValue("servers", "SERVER1", ""))
        Assert.Equal("dflt", oIni.ReadValue("Servers", "ProgramStarted", "dflt"))

        oIni.WriteValue("AccountNoInfo", "programstarted", 1)
        oIni.WriteValue("Servers", "Server2", "10.0.0.2")
        oIni.WriteValue("frmLoginMulti", "txtRegAccountID", "请输入")
        Assert.Equal({"; servers", "[Servers]", "Server1 = 127.0.0.1", "Server2=10.0.0.2", "", "[AccountNoInfo]", "programstarted=1",
                      "[frmLoginMulti]", "txtRegAccountID=请输入"}, File.ReadAllLines(sFile))
        Assert.Equal("请输入", New CIni(sFile).ReadValue("FRMLOGINMULTI", "txtRegAccountID", ""))
        Directory.Delete(Path.GetDirectoryName(sFile), True)
    End Sub
End Class
