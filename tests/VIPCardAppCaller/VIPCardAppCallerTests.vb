Imports System.IO

Public Class VIPCardAppCallerTests
    ''' <summary>Run from its folder, the caller starts the VIPCardForms.exe lying beside it.</summary>
    <Fact>
    Public Sub StartsVIPCardFormsBesideIt()
        Dim sDir As String = NewTempDir()
        File.Copy(Path.Combine(BinDir(), "VIPCardAppCaller.exe"), Path.Combine(sDir, "VIPCardAppCaller.exe"))
        ' The started program leaves a mark.
        WriteScript(Path.Combine(sDir, "VIPCardForms.exe"), "touch """ & sDir & "/started""")
        Assert.Equal(0, RunMono(Path.Combine(sDir, "VIPCardAppCaller.exe"), Path.GetTempPath(), "/usr/bin:/bin"))
        Assert.True(WaitFor(Function() File.Exists(Path.Combine(sDir, "started")), 10))
        Directory.Delete(sDir, True)
    End Sub

    ''' <summary>With no VIPCardForms.exe in the startup folder it says so.</summary>
    <Fact>
    Public Sub SaysSoWhenVIPCardFormsIsAbsent()
        Assert.False(File.Exists(Path.Combine(StartupDir(), "VIPCardForms.exe")))
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            GetType(VIPCardAppCaller.Form1).Assembly.GetType("VIPCardAppCaller.Module1").GetMethod("ExecApp").Invoke(Nothing, Nothing)
            Assert.Equal({"主执行文件VIPCardForms.exe不存在！"}, oAnswerer.Texts)
        End Using
    End Sub
End Class
