Imports System.IO
Imports FirebirdSql.Data.FirebirdClient
Imports VIPCardLibrary.VIPServer.Registry

''' <summary>
''' The upgrade tool (012) as the main program starts it: the instruction file beside it, the
''' upgrade server from UpgradeServer.ini (a fresh database from the shipped script with a
''' published version), the client folder and database of the instruction file. Main opens the
''' window; the test presses 升级 (and 停止) and answers the closing message.
''' </summary>
Public Class UpgradeTests
    Implements IDisposable

    Private ReadOnly m_SvrDB As String = TestDB.CreateFreshDB()
    Private ReadOnly m_ClientDB As String = TestDB.CreateFreshDB()
    Private ReadOnly m_ClientDir As String = SmallProgramsKit.NewTempDir()
    Private ReadOnly m_Asm As Reflection.Assembly = GetType(VIPCardAutoUpgradeEx.frmUpgrade).Assembly
    Private ReadOnly m_Stamp As String = CStr(Now.Year * 10000 + Now.Month * 100 + Now.Day)

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each s As String In {"UpgradeServer.ini", "UpgradeInfo.ini", "ErrorLog.txt"}
            File.Delete(Path.Combine(StartupDir(), s))
        Next
        If Directory.Exists(Path.Combine(StartupDir(), "Bankup")) Then Directory.Delete(Path.Combine(StartupDir(), "Bankup"), True)
        Directory.Delete(m_ClientDir, True)
        TestDB.DropDB(m_SvrDB)
        TestDB.DropDB(m_ClientDB)
    End Sub

    Private Shared Function Exec(ByVal sFile As String, ByVal sql As String, ParamArray aValues() As Object) As Object
        Using cn As New FbConnection(TestDB.ConnectionString(sFile))
            cn.Open()
            Using cmd As New FbCommand(sql, cn)
                For i As Integer = 0 To aValues.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, aValues(i))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Publishes version 2.0 of trade 0 with the given commands and its files, writes the settings
    ''' and the instruction file (installed 1.0) and runs the tool. With bStopAndResume 停止 is
    ''' pressed at once and 升级 again once the run has paused; returns whether the paused run had
    ''' left the second file unwritten.
    ''' </summary>
    Private Function RunUpgrade(ByVal sHeaderCmds As String, ByVal sChangeCmds As String, Optional ByVal bStopAndResume As Boolean = False) As Boolean
        Exec(m_SvrDB, "update Sys_Registry set MaxShopCount=7 where RegisterID=1")
        Exec(m_SvrDB, "insert into Svr_VersionHeader (VersionID, ProfessionID, VersionNbr, SubVersionNbr, VersionState, UpdDatabaseObject, UpdUserRegistry, CmdsForFirebird) values (1, 0, 2, 0, 0, 1, 1, @p0)", sHeaderCmds)
        Exec(m_SvrDB, "insert into Svr_DBChangeHistory (ChangeID, ProfessionID, VersionNbr, SubVersionNbr, CmdsForFirebird) values (1, 0, 2, 0, @p0)", sChangeCmds)
        Exec(m_SvrDB, "insert into Svr_VersionDetail (VersionID, FileID, FileName, FileBody) values (1, 1, 'VIPCardForms.exe', @p0)", New lbcDB_Firebird().Compress(Text.Encoding.ASCII.GetBytes("new")))
        If bStopAndResume Then Exec(m_SvrDB, "insert into Svr_VersionDetail (VersionID, FileID, FileName, FileBody) values (1, 2, 'Menus\FuncList.mnu', @p0)", New lbcDB_Firebird().Compress(Text.Encoding.ASCII.GetBytes("menu")))
        File.WriteAllBytes(Path.Combine(m_ClientDir, "VIPCard.exe"), Text.Encoding.ASCII.GetBytes("old"))
        File.WriteAllText(Path.Combine(StartupDir(), "UpgradeServer.ini"), "[UpgradeServer]" & vbLf & "ServerIP=127.0.0.1" & vbLf & "DBFile=" & m_SvrDB & vbLf)
        Dim oInfo As New CUpgradeInfo(m_ClientDir)
        oInfo.RegisterID = 1 : oInfo.OldVersionNbr = 1 : oInfo.VipCardExeFileName = "VIPCard"
        oInfo.ConnectionString = TestDB.ConnectionString(m_ClientDB)
        oInfo.WriteUpgCmdsToFile(oInfo.GetUpgradeInfoFile(StartupDir()))

        Dim tMain As Type = m_Asm.GetType("VIPCardAutoUpgradeEx.mdlMain")
        tMain.GetField("g_App").SetValue(Nothing, Nothing)
        Dim fm As Form = Nothing, bResumed As Boolean = False, bPausedBeforeSecond As Boolean = False
        Dim fClick As Action(Of String) = Sub(sButton) CType(fm.Controls.Find(sButton, True)(0), Button).PerformClick()
        Using oTimer As New Timer With {.Interval = 300}, oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            AddHandler oTimer.Tick, Sub()
                                        For Each f As Form In Application.OpenForms
                                            If fm Is Nothing AndAlso f.Name = "frmUpgrade" AndAlso f.Visible Then
                                                fm = f
                                                fClick("btnStart")
                                                If bStopAndResume Then fClick("btnStop")
                                            ElseIf bStopAndResume AndAlso f Is fm AndAlso Not bResumed AndAlso fm.Controls.Find("btnStart", True)(0).Enabled Then
                                                bResumed = True
                                                bPausedBeforeSecond = Not File.Exists(Path.Combine(m_ClientDir, "Menus", "FuncList.mnu"))
                                                fClick("btnStart")
                                            End If
                                        Next
                                    End Sub
            oTimer.Start()
            tMain.GetMethod("Main").Invoke(Nothing, New Object() {New String() {"1"}})
        End Using
        Assert.NotNull(fm)
        ' the tool leaves its connection to the client database to the end of the process
        CType(fm.GetType().GetField("m_ClientApp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(fm), VIPCardLibrary.TVIPCardApplication).DB.ReleaseResouce()
        Return bPausedBeforeSecond
    End Function

    Private Function ClientTableExists(ByVal sTable As String) As Boolean
        Return CInt(Exec(m_ClientDB, "select count(*) from RDB$RELATIONS where RDB$RELATION_NAME=@p0", sTable)) > 0
    End Function

    <Fact>
    Public Sub Upgrade_AppliesChangeSqlAndRegistry_WritesNewFileUnderClientNameWithBackup()
        RunUpgrade("CREATE TABLE T_HDR (A INTEGER)",
                   "CREATE TABLE T_CHG (A INTEGER);/*BlockStart*/CREATE PROCEDURE P_CHG AS BEGIN INSERT INTO T_CHG VALUES (1); END/*BlockEnd*/")
        Assert.True(ClientTableExists("T_HDR"))
        Assert.True(ClientTableExists("T_CHG"))
        Assert.Equal(1, CInt(Exec(m_ClientDB, "select count(*) from RDB$PROCEDURES where RDB$PROCEDURE_NAME='P_CHG'")))
        Assert.Equal(7, CInt(Exec(m_ClientDB, "select MaxShopCount from Sys_Registry where RegisterID=1")))
        Assert.Equal("new", File.ReadAllText(Path.Combine(m_ClientDir, "VIPCard.exe")))
        Assert.Equal("old", File.ReadAllText(Path.Combine(StartupDir(), "Bankup", "BAK" & m_Stamp, "VIPCard.exe")))
        ' the instruction file is gone, the client's version file holds the new version
        Assert.False(File.Exists(Path.Combine(StartupDir(), "UpgradeInfo.ini")))
        Dim oInstalled As New CUpgradeInfo(m_ClientDir)
        oInstalled.LoadFromFile()
        Assert.Equal(2, oInstalled.OldVersionNbr)
    End Sub

    <Fact>
    Public Sub Upgrade_FailingSqlIsLogged_StopPausesAfterAFile_StartResumesWithTheRest()
        Assert.True(RunUpgrade("INSERT INTO NO_SUCH_TABLE VALUES (1);CREATE TABLE T_AFTER (A INTEGER)", "", True))
        Assert.True(ClientTableExists("T_AFTER"))
        Assert.Contains("NO_SUCH_TABLE", File.ReadAllText(Path.Combine(StartupDir(), "ErrorLog.txt")).ToUpper())
        Assert.Equal("new", File.ReadAllText(Path.Combine(m_ClientDir, "VIPCard.exe")))
        Assert.Equal("menu", File.ReadAllText(Path.Combine(m_ClientDir, "Menus", "FuncList.mnu")))
    End Sub
End Class
