Imports System.IO

Public Class VipCardRegisterTests
    ''' <summary>
    ''' The program runs gsec, named by its Windows path, with the logon and command it builds. Mono looks the
    ''' quoted name up first as a file of that name in the working folder (and then on PATH), and starts
    ''' it by the same name with "/" separators, relative to that folder. The test serves both names in a
    ''' folder of its own with a script that records what it is given, and gives PATH only that folder, so
    ''' the real gsec (and the shared server's SYSDBA password) is never reached.
    ''' </summary>
    <Fact>
    Public Sub RunsGsecWithTheArgumentsItBuilds()
        Dim sDir As String = NewTempDir()
        Dim sRecord As String = "{ printf '%s ' ""$ISC_USER:$ISC_PASSWORD"" ""$@""; /bin/cat; } > """ & sDir & "/args.tmp""; /bin/mv """ & sDir & "/args.tmp"" """ & sDir & "/args"""
        Directory.CreateDirectory(Path.Combine(sDir, "C:/Program Files/Firebird/Firebird_2_5/bin"))
        WriteScript(Path.Combine(sDir, "C:/Program Files/Firebird/Firebird_2_5/bin/gsec.exe"), sRecord)
        ' The name with "" is made by ln, as MONO_IOMAP would turn it into the other in this process.
        Process.Start("/bin/ln", "-s ""C:/Program Files/Firebird/Firebird_2_5/bin/gsec.exe"" """ & sDir & "/C:\Program Files\Firebird\Firebird_2_5\bin\gsec.exe""").WaitForExit()
        Assert.Equal(0, RunMono(Path.Combine(BinDir(), "VipCardRegister.exe"), sDir, sDir))
        Assert.True(WaitFor(Function() File.Exists(Path.Combine(sDir, "args")), 10))
        ' The logon comes in the environment and the command on gsec's input, not on its command line.
        Assert.Equal("sysdba:masterkey mo sysdba -pw YOUR_DB_PASSWORD" & vbLf & "quit" & vbLf, File.ReadAllText(Path.Combine(sDir, "args")))
        Directory.Delete(sDir, True)
    End Sub
End Class
