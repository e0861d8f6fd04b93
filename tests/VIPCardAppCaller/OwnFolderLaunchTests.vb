Imports System.IO
Imports System.Linq

''' <summary>
''' The programs the caller (002) and smAutoUpgrade start run from their own folder under
''' Mono (the path joined by the platform), instead of crashing at once for want of their libraries.
''' </summary>
Public Class OwnFolderLaunchTests
    ''' <summary>The mono processes whose command line names sExe; killed by the caller.</summary>
    Friend Shared Function Started(ByVal sExe As String) As Process()
        Return Directory.GetDirectories("/proc").Where(Function(d) IsNumeric(Path.GetFileName(d))).Select(
            Function(d)
                Try
                    Return If(File.ReadAllText(Path.Combine(d, "cmdline")).Replace(ChrW(0), " ").Contains(sExe), Process.GetProcessById(CInt(Path.GetFileName(d))), Nothing)
                Catch
                    Return Nothing
                End Try
            End Function).Where(Function(p) p IsNot Nothing).ToArray()
    End Function

    ''' <summary>Copies the built programs and libraries (the test folder) into sDir.</summary>
    Private Shared Sub CopyPrograms(ByVal sDir As String)
        Directory.CreateDirectory(sDir)
        For Each s As String In Directory.GetFiles(BinDir()).Where(Function(f) f.EndsWith(".dll") OrElse f.EndsWith(".exe") OrElse f.EndsWith(".ini"))
            File.Copy(s, Path.Combine(sDir, Path.GetFileName(s)), True)
        Next
    End Sub

    ''' <summary>Run as the README starts it, the caller starts VIPCardForms.exe beside it, which keeps running (its login window).</summary>
    <Fact>
    Public Sub CallerStartsTheMainProgramThatKeepsRunning()
        Dim sDir As String = NewTempDir()
        Try
            CopyPrograms(sDir)
            Assert.Equal(0, RunMono(Path.Combine(sDir, "VIPCardAppCaller.exe"), Path.GetTempPath(), "/usr/bin:/bin"))
            Dim sExe As String = Path.Combine(sDir, "VIPCardForms.exe")
            Assert.True(WaitFor(Function() Started(sExe).Length > 0, 10))
            Threading.Thread.Sleep(5000)
            Assert.Single(Started(sExe))
        Finally
            For Each p As Process In Started(sDir)
                p.Kill()
            Next
            Directory.Delete(sDir, True)
        End Try
    End Sub
End Class
