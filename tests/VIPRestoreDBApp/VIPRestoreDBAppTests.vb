Imports System.IO

Public Class VIPRestoreDBAppTests
    ''' <summary>Runs Firebird's isql on a database file directly (embedded) and returns its output.</summary>
    Private Shared Function Isql(ByVal sSql As String) As String
        Dim oInfo As New ProcessStartInfo("/usr/bin/isql-fb", "-q -user SYSDBA -password masterkey")
        oInfo.UseShellExecute = False
        oInfo.RedirectStandardInput = True
        oInfo.RedirectStandardOutput = True
        oInfo.RedirectStandardError = True
        Using p As Process = Process.Start(oInfo)
            p.StandardInput.Write(sSql)
            p.StandardInput.Close()
            Dim sOut As String = p.StandardOutput.ReadToEnd() & p.StandardError.ReadToEnd()
            p.WaitForExit()
            Return sOut
        End Using
    End Function

    ''' <summary>
    ''' A backup made by Debian's gbak replaces the client database DB\VIPCARDCLIENTDB.FDB that stands
    ''' beside the program, through the gbak at DB\gbak.exe (the stand-in stubs/gbak.sh).
    ''' The form does not wait for gbak, so the test waits for the restored data.
    ''' </summary>
    <Fact>
    Public Sub RestoresABackupOverTheClientDatabase()
        Dim sTemp As String = NewTempDir()
        Dim sDbDir As String = Path.Combine(StartupDir(), "DB")
        Dim sClientDB As String = Path.Combine(sDbDir, "VIPCARDCLIENTDB.FDB")
        Try
            Directory.CreateDirectory(sDbDir)
            File.Copy(Path.Combine(BinDir(), "gbak.sh"), Path.Combine(sDbDir, "gbak.exe"), True)
            Process.Start("/bin/chmod", "+x """ & Path.Combine(sDbDir, "gbak.exe") & """").WaitForExit()
            Isql("create database '" & sClientDB & "'; commit;")
            Isql("create database '" & sTemp & "/src.fdb'; create table T(A int); insert into T values(42); commit;")
            Process.Start("/usr/bin/gbak", "-b -user sysdba -password masterkey " & sTemp & "/src.fdb " & sTemp & "/src.bak").WaitForExit()

            Using oForm As New VIPRestoreDBApp.Form1, oAnswerer As New MsgBoxAnswerer(DialogResult.Yes)
                oForm.Show()
                oForm.Controls.Find("txtFile", True)(0).Text = sTemp & "/src.bak"
                CType(oForm.Controls.Find("btnRestore", True)(0), Button).PerformClick()
                Assert.Equal({"要进行数据恢复？", "恢复完成，请重起程序！"}, oAnswerer.Texts)
            End Using
            Assert.True(WaitFor(Function() Isql("connect '" & sClientDB & "'; select 'restored:' || A from T;").Contains("restored:42"), 30))
        Finally
            Directory.Delete(sDbDir, True)
            Directory.Delete(sTemp, True)
        End Try
    End Sub

    ''' <summary>A file that is no backup is not announced as restored.</summary>
    <Fact>
    Public Sub SaysSoWhenTheRestoreFails()
        Dim sTemp As String = NewTempDir()
        Dim sDbDir As String = Path.Combine(StartupDir(), "DB")
        Try
            Directory.CreateDirectory(sDbDir)
            File.Copy(Path.Combine(BinDir(), "gbak.sh"), Path.Combine(sDbDir, "gbak.exe"), True)
            Process.Start("/bin/chmod", "+x """ & Path.Combine(sDbDir, "gbak.exe") & """").WaitForExit()
            File.WriteAllText(sTemp & "/notes.bak", "not a backup")

            Using oForm As New VIPRestoreDBApp.Form1, oAnswerer As New MsgBoxAnswerer(DialogResult.Yes)
                oForm.Show()
                oForm.Controls.Find("txtFile", True)(0).Text = sTemp & "/notes.bak"
                CType(oForm.Controls.Find("btnRestore", True)(0), Button).PerformClick()
                Assert.Equal({"要进行数据恢复？", "恢复失败！"}, oAnswerer.Texts)
            End Using
        Finally
            Directory.Delete(sDbDir, True)
            Directory.Delete(sTemp, True)
        End Try
    End Sub

    ''' <summary>gbak gets the logon in its environment; no password stands on its command line.</summary>
    <Fact>
    Public Sub GivesGbakTheLogonOffItsCommandLine()
        Dim sTemp As String = NewTempDir()
        Dim sDbDir As String = Path.Combine(StartupDir(), "DB")
        Try
            Directory.CreateDirectory(sDbDir)
            WriteScript(Path.Combine(sDbDir, "gbak.exe"), "printf '%s ' ""$ISC_USER:$ISC_PASSWORD"" ""$@"" > """ & sTemp & "/args""")
            File.WriteAllText(sTemp & "/a.bak", "")
            Using oForm As New VIPRestoreDBApp.Form1, oAnswerer As New MsgBoxAnswerer(DialogResult.Yes)
                oForm.Show()
                oForm.Controls.Find("txtFile", True)(0).Text = sTemp & "/a.bak"
                CType(oForm.Controls.Find("btnRestore", True)(0), Button).PerformClick()
            End Using
            Dim sArgs As String = File.ReadAllText(sTemp & "/args")
            Assert.StartsWith("sysdba:masterkey -REP " & sTemp & "/a.bak ", sArgs)
            Assert.EndsWith("VIPCARDCLIENTDB.FDB ", sArgs)
        Finally
            Directory.Delete(sDbDir, True)
            Directory.Delete(sTemp, True)
        End Try
    End Sub
End Class
