Imports lbDataAccessHelper.lbnUtilities
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.VIPServer.Registry

''' <summary>
''' Runs a client upgrade in three stages. On load it reads the registry account and the version
''' header found for the old version, together with that header's file rows. Start checks the
''' preconditions and launches the background worker. The worker runs the database scripts and
''' registry/metadata updates once, then backs up and writes each file, pausing between files. Stop
''' only sets a flag that the worker reads after each file, and m_CurDownIdx and m_DownLoadCount
''' survive a restart so the next Start resumes. On completion the SQL error log is saved, and
''' closing the form deletes the upgrade info file and relaunches the client executable.
''' </summary>
Public Class frmUpgrade
    Private m_File As String = ""
    ''' <summary>
    ''' Set on the UI thread by Stop and read by the worker after each file. Only Start resets it.
    ''' </summary>
    Private m_Stop As Boolean = False
    Private m_FileIdx As Integer = 0
    Private m_VersionHeaderTbl As CVersionHeaderTbl
    Private m_VersionHeaderRecord As CVersionHeaderTbl.CVersionHeaderRecord
    Private m_VersionDetailTbl As CVersionDetailTbl
    ''' <summary>
    ''' Computed once on load, so every file backed up in this session, across restarts, gets the
    ''' same value passed to DoBackup.
    ''' </summary>
    Private m_BackupLDate As Integer
    ''' <summary>
    ''' Index of the first file row still to process. The worker starts from it and only a stop
    ''' advances it, so a value above zero means the user paused.
    ''' </summary>
    Private m_CurDownIdx As Integer = 0
    ''' <summary>
    ''' Files whose backup succeeded and were written. It is never reset, so counts from resumed
    ''' runs add up for the completion test.
    ''' </summary>
    Private m_DownLoadCount As Integer = 0
    Private m_ClientApp As TVIPCardApplication
    Private m_RegistryRecord As CRegistryTbl.CRegistryRecord
    Private m_RegistryNotExist As Boolean = False
    Private m_DBChangeHistoryTbl As CDBChangeHistoryTbl
    ''' <summary>
    ''' Becomes True only after the whole database phase finishes without an exception, so a resumed
    ''' run skips the scripts but a failed run repeats them from the start.
    ''' </summary>
    Private m_DBUpgraded As Boolean = False

    ''' <summary>
    ''' Collects SQL errors from OnExecSql. RunWorkerCompleted writes them to ErrorLog.txt.
    ''' </summary>
    Private m_Logs As lbDataAccessHelper.lbnDB.CLogs

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs)
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs)
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Connects lazily on the first call and reuses the connection for every later call in the
    ''' worker. The ApplicationException thrown on a failed connect also passes through this Catch.
    ''' That clears m_ClientApp so a later call retries, reports the message and rethrows, which
    ''' ends DoWork with e.Error set. ReportProgress works here because btnStart enables
    ''' WorkerReportsProgress before starting the worker.
    ''' </summary>
    Private Function pGetClientApp() As TVIPCardApplication
        If m_ClientApp Is Nothing Then
            Try
                m_ClientApp = New TVIPCardApplication
                m_ClientApp.DB.DisplayErrorMsgBox = False
                If Not m_ClientApp.ConnectByRegistry(g_App, m_RegistryRecord, g_UpgradeInfo.ConnectionString) Then
                    BackgroundWorker1.ReportProgress(0, "不能连接到数据库")
                    ' Holds the worker for 10 seconds so the status message stays visible before
                    ' the failure ends the run.
                    System.Threading.Thread.Sleep(10000)
                    Throw New ApplicationException("不能连接到数据库")
                End If
            Catch ex As Exception
                m_ClientApp = Nothing
                BackgroundWorker1.ReportProgress(0, ex.Message)
                Throw
            End Try

        End If
        Return m_ClientApp
    End Function

    ''' <summary>
    ''' Runs on every close, including Exit without upgrading, so the upgrade info file is always
    ''' removed and the client is always restarted.
    ''' </summary>
    Private Sub frmUpgrade_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim sAutoUpgradeFile As String = g_UpgradeInfo.GetUpgradeInfoFile(g_App.AppPath)
        If IO.File.Exists(sAutoUpgradeFile) Then
            Kill(sAutoUpgradeFile)
        End If
        '删除自动更新时下载的文件

        pCallBackExeApp()
        '重新执行
    End Sub

    ''' <summary>
    ''' Looks for the client executable in the folder above the startup folder. The trailing
    ''' separator is trimmed first, then the text RightString returns is cut from the end. For a
    ''' startup path of C:\App\Upgrade\ that returns Upgrade, giving C:\App\ plus the executable
    ''' name.
    ''' </summary>
    Private Sub pCallBackExeApp()
        Dim sFullClientFileName, sPath, sFile, sAppFile As String
        sPath = Application.StartupPath
        If Mid(sPath, Len(sPath), 1) = IO.Path.DirectorySeparatorChar Then
            sPath = Mid(sPath, 1, Len(sPath) - 1)
        End If
        sFile = RightString(sPath, IO.Path.DirectorySeparatorChar)
        sPath = Mid(sPath, 1, Len(sPath) - Len(sFile))
        sAppFile = g_UpgradeInfo.VipCardExeFileName
        ' The text compare is case-insensitive and matches anywhere in the name, so "Client.EXE"
        ' is kept as is and "Client" becomes "Client.exe".
        If InStr(sAppFile, ".exe", CompareMethod.Text) > 0 Then
            '如果有扩展名称
        Else
            sAppFile = sAppFile & ".exe"
        End If
        sFullClientFileName = SafePath(sPath) & sAppFile
        ' If the executable is missing, nothing is launched and no message is shown.
        If IO.File.Exists(sFullClientFileName) Then
            Shell(AddQ(sFullClientFileName), vbNormalFocus)
            '运行客户端应用程序
        End If
    End Sub

    Private Sub frmUpgrade_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        m_File = Application.StartupPath & "\Upgrade.Dat"
        '初始化
        m_BackupLDate = DateToLng(Now())
        m_CurDownIdx = 0
        m_DownLoadCount = 0
        Dim oRegistryTbl As CRegistryTbl = New CRegistryTbl(g_App)
        ' A new record is filled with the RegisterID and loaded through GetDetail. A failed lookup
        ' is only flagged here, and pCheckRights refuses the upgrade later.
        m_RegistryRecord = oRegistryTbl.NewRecord(lbeRecordState.rsAdded)
        m_RegistryRecord.RegisterID = g_UpgradeInfo.RegisterID
        If m_RegistryRecord.GetDetail() = False Then
            '没有找到注册帐号
            m_RegistryNotExist = True
        Else
            m_RegistryNotExist = False
        End If
        m_VersionHeaderTbl = New CVersionHeaderTblEx(g_App)
        With g_UpgradeInfo
            ' Keeps active (state 0) versions of the account's profession that are newer than the
            ' old one. With old 3.2, versions 3.3 and 4.0 pass, while 3.2 and 2.9 do not.
            m_VersionHeaderTbl.UserFilterWhere = "VersionState=0 and ProfessionID=" & m_RegistryRecord.ProfessionID &
                    " and (VersionNbr>" & .OldVersionNbr & " or (VersionNbr=" & .OldVersionNbr &
                    " and SubVersionNbr>" & .OldSubVersionNbr & "))"
            lblUpgradeInfo.Text = "旧版本" & .OldVersionNbr & "." & .OldSubVersionNbr & "->新版本" & .NewVersionNbr & "." & .NewSubVersionNbr
            m_VersionHeaderRecord = m_VersionHeaderTbl.FindRecord(m_RegistryRecord.ProfessionID, .OldVersionNbr, .OldSubVersionNbr)
        End With
        lblProgress.Text = ""
        pb.Minimum = 0
        m_Logs = New lbDataAccessHelper.lbnDB.CLogs()
        ' A header was found, so its file rows set the progress range. The header's version
        ' numbers overwrite the new-version fields in g_UpgradeInfo, and the label is rebuilt from
        ' them.
        If m_VersionHeaderRecord IsNot Nothing Then
            m_DBChangeHistoryTbl = New CDBChangeHistoryTbl(g_App)
            m_VersionDetailTbl = New CVersionDetailTbl(g_App, m_VersionHeaderRecord)
            m_VersionDetailTbl.LoadFromTable()
            pb.Maximum = m_VersionDetailTbl.Rows.Count
            lblTotalFiles.Text = "本次共升级: " & m_VersionDetailTbl.Rows.Count & "个文件"
            With g_UpgradeInfo
                .NewProfessionID = m_VersionHeaderRecord.ProfessionID
                .NewVersionNbr = m_VersionHeaderRecord.VersionNbr
                .NewSubVersionNbr = m_VersionHeaderRecord.SubVersionNbr
                .NewEffectDate = m_VersionHeaderRecord.EffectDate
                lblUpgradeInfo.Text = "旧版本" & .OldVersionNbr & "." & .OldSubVersionNbr & "->新版本" & .NewVersionNbr & "." & .NewSubVersionNbr
            End With
        Else
            m_VersionHeaderRecord = Nothing
            m_VersionDetailTbl = Nothing
            ' With no header the progress range is 0 to 0. pCheckRights then blocks Start because
            ' m_VersionDetailTbl is Nothing.
            pb.Maximum = pb.Minimum
            lblTotalFiles.Text = "本次共升级: 0个文件"
            With g_UpgradeInfo
                lblUpgradeInfo.Text = "旧版本" & .OldVersionNbr & "." & .OldSubVersionNbr & " 已经是最新版本！"
            End With
        End If
    End Sub

    ''' <summary>
    ''' Takes effect only after the current file finishes. The database phase cannot be interrupted.
    ''' </summary>
    Private Sub btnStop_Click(sender As System.Object, e As System.EventArgs) Handles btnStop.Click
        m_Stop = True

    End Sub


    ''' <summary>
    ''' Checks run in order and the first failure shows its message and returns False. Later code
    ''' relies on these checks, especially the non-null m_VersionDetailTbl and
    ''' m_VersionHeaderRecord.
    ''' </summary>
    Private Function pCheckRights() As Boolean
        If Len(g_UpgradeInfo.ClientAppPath) < 1 Then
            Call MsgBox("升级目录没有设定！", MsgBoxStyle.Critical)
            Return False
        End If
        If m_VersionDetailTbl Is Nothing OrElse m_VersionHeaderRecord Is Nothing Then
            Call MsgBox("当前版本已经是最新版了！不能升级！", MsgBoxStyle.Critical)
            Return False
        End If
        If g_UpgradeInfo.RegisterID <= 0 Then
            Call MsgBox("注册号不能是0！", MsgBoxStyle.Critical)
            Return False
        End If
        If m_RegistryNotExist Then
            Call MsgBox("注册帐号(" & g_UpgradeInfo.RegisterID & ")不存在，不能升级！", MsgBoxStyle.Critical)
            Return False
        End If
        Return True
    End Function
    Private Sub btnStart_Click(sender As System.Object, e As System.EventArgs) Handles btnStart.Click
        If pCheckRights() = False Then Exit Sub
        ' Only the stop flag is reset. m_CurDownIdx, m_DownLoadCount and m_DBUpgraded are kept so
        ' a restart resumes where the last run stopped.
        m_Stop = False
        btnStart.Enabled = False
        btnStop.Enabled = True
        BackgroundWorker1.WorkerReportsProgress = True
        BackgroundWorker1.WorkerSupportsCancellation = True
        BackgroundWorker1.RunWorkerAsync()
    End Sub

    Private Sub btnExit_Click(sender As System.Object, e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Errors are cleared first so HasError reflects only this statement. Failures are logged and
    ''' never rethrown, so one bad script does not stop the upgrade.
    ''' </summary>
    Private Sub OnExecSql(oApp As lbDataAccessHelper.TApplicationBase, sSQL As String)
        If m_Logs Is Nothing Then
            m_Logs = New lbDataAccessHelper.lbnDB.CLogs()
        End If
        Try
            oApp.DB.Errors.Clear()
            oApp.DB.NonQuery(sSQL, CommandType.Text, Nothing)
            If oApp.DB.HasError() Then
                m_Logs.AddLog(oApp.DB.Errors.LastError.Message, 0)
            End If
        Catch ex As Exception

            m_Logs.AddLog(ex.Message, 0)
        End Try

    End Sub

    Private Sub BackgroundWorker1_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim sSeperator As String = ";"
        ' Database and registry updates run once per form. A restart after Stop goes straight to
        ' the file loop.
        If Not m_DBUpgraded Then
        With m_VersionHeaderRecord
            If .UpdDatabaseObject > 0 Then
                '需要更新数据库对象
                BackgroundWorker1.ReportProgress(0, "正在升级数据库对象...")
                If m_DBChangeHistoryTbl IsNot Nothing Then
                    ' Loads the change history for the account's profession starting from the old
                    ' version numbers, and executes each record in row order.
                    m_DBChangeHistoryTbl.LoadPrefessionRecords(m_RegistryRecord.ProfessionID, g_UpgradeInfo.OldVersionNbr, g_UpgradeInfo.OldSubVersionNbr)
                    For i = 0 To m_DBChangeHistoryTbl.Rows.UBound
                        Dim oDBChangeHistoryRecord As CDBChangeHistoryTbl.CDBChangeHistoryRecord = m_DBChangeHistoryTbl.Rows(i)
                        Select Case m_RegistryRecord.DatabaseType
                            Case lbDataAccessHelper.lbeDataBaseType.dt_Firebird
                                ' For Firebird, each record is split into segments using the block
                                ' markers and the separator, and each segment is executed
                                ' separately. MSSql and Oracle text is sent whole in one call.
                                Dim lst As List(Of String) = oDBChangeHistoryRecord.ParseFirebirdToExeSegments("/*BlockStart*/", "/*BlockEnd*/", sSeperator)
                                For j = 0 To lst.Count - 1
                                    OnExecSql(pGetClientApp(), lst(j))
                                Next
                            Case lbDataAccessHelper.lbeDataBaseType.dt_MSSql
                                Dim sCmds As String = Trim(oDBChangeHistoryRecord.CmdsForMSSql)
                                If Len(sCmds) > 0 Then
                                    OnExecSql(pGetClientApp(), sCmds)
                                End If
                            Case lbDataAccessHelper.lbeDataBaseType.dt_Oracle
                                Dim sCmds As String = Trim(oDBChangeHistoryRecord.CmdsForOracle)
                                If Len(sCmds) > 0 Then
                                    OnExecSql(pGetClientApp(), sCmds)
                                End If
                        End Select

                        ' Reports with progress 0, so the bar resets while the message shows. The
                        ' counter is zero-based, so the first message says 0.
                        BackgroundWorker1.ReportProgress(0, "更新第" & i & "次")
                        System.Threading.Thread.Sleep(500)

                    Next
                End If
                Select Case m_RegistryRecord.DatabaseType
                    Case lbDataAccessHelper.lbeDataBaseType.dt_Firebird
                        If Len(.CmdsForFirebird) > 0 Then
                            ' Splits on ";" and re-appends it to each trimmed non-blank piece. For
                            ' example "A; B;" runs "A;" then "B;", and the empty piece after the
                            ' last ";" is skipped.
                            Dim asCmds() As String = Split(.CmdsForFirebird, sSeperator)
                            For i = 0 To asCmds.GetUpperBound(0)
                                asCmds(i) = Trim(asCmds(i))
                                If Len(asCmds(i)) > 0 Then
                                    OnExecSql(pGetClientApp(), asCmds(i) & sSeperator)
                                End If
                            Next
                            BackgroundWorker1.ReportProgress(0, "Updating Other Info...")
                        End If
                    Case lbDataAccessHelper.lbeDataBaseType.dt_MSSql
                        Dim sCmds As String = Trim(.CmdsForMSSql)
                        If Len(sCmds) > 0 Then
                            OnExecSql(pGetClientApp(), sCmds)
                            BackgroundWorker1.ReportProgress(0, "Updating Other Info...")
                        End If
                    Case lbDataAccessHelper.lbeDataBaseType.dt_Oracle
                        Dim sCmds As String = Trim(.CmdsForOracle)
                        If Len(sCmds) > 0 Then
                            OnExecSql(pGetClientApp(), sCmds)
                            BackgroundWorker1.ReportProgress(0, "Updating Other Info...")
                        End If
                End Select
                System.Threading.Thread.Sleep(1000)
            End If

            ' Each flag above zero triggers one g_App update against the client connection. All of
            ' them share the connection cached by pGetClientApp.
            If .UpdUserRegistry > 0 Then
                '需要更新用户登记表
                g_App.UpdateRegistry(m_RegistryRecord, pGetClientApp())
                BackgroundWorker1.ReportProgress(0, "Updating Registry...")
                System.Threading.Thread.Sleep(1000)
            End If
            If .UpdFirstNavNotice > 0 Then
                '需要更新引导声明
                g_App.ProfessionOps.UpdateFirstNavNotice(m_RegistryRecord, pGetClientApp())
                BackgroundWorker1.ReportProgress(0, "Updating First Nav Notice...")
                System.Threading.Thread.Sleep(1000)
            End If
            If .UpdMsgTemplate > 0 Then
                '需要更新消息模板
                g_App.UpdateMsgTemplate(m_RegistryRecord, pGetClientApp())
                BackgroundWorker1.ReportProgress(0, "Updating Msg Template...")
                System.Threading.Thread.Sleep(1000)
            End If
            If .UpdNavigate > 0 Then
                '需要更新用户导航
                g_App.UpdateNavigate(m_RegistryRecord, pGetClientApp())
                BackgroundWorker1.ReportProgress(0, "Updating User Navigate...")
                System.Threading.Thread.Sleep(1000)
            End If
            If .UpdProfessionRights > 0 Then
                '需要更新用户权限
                g_App.ProfessionOps.UpdateProfessionAndGroup(m_RegistryRecord, pGetClientApp())
                BackgroundWorker1.ReportProgress(0, "Updating User Access Rights...")
                System.Threading.Thread.Sleep(1000)
            End If
            If .UpdUserCoreParam > 0 Then
                '需要更新用户核心参数
                g_App.UpdateCoreParameter(m_RegistryRecord, pGetClientApp, True)
                BackgroundWorker1.ReportProgress(0, "Updating Core Param...")
                System.Threading.Thread.Sleep(1000)
            End If
        End With
            m_DBUpgraded = True
        End If

        ' m_VersionDetailTbl is non-null here because pCheckRights blocks Start otherwise.
        Dim iUBound As Integer = m_VersionDetailTbl.Rows.UBound
        Dim oVersionDetailRecord As CVersionDetailTbl.CVersionDetailRecord
        '升级的文件数
        For iRowIdx As Integer = m_CurDownIdx To iUBound
            oVersionDetailRecord = m_VersionDetailTbl.Rows(iRowIdx)
            oVersionDetailRecord.GetDetail()
            Dim oFileObj As CVersionFile = New CVersionFile(oVersionDetailRecord)
            ' The file is written and counted only when its backup succeeds. A failed backup
            ' leaves m_DownLoadCount short, so the run cannot be reported complete.
            If oFileObj.DoBackup(m_BackupLDate) Then
                oFileObj.WriteToClintAppPath()
                m_DownLoadCount = m_DownLoadCount + 1
            End If
            ' Reports progress as a 1-based file number, which stays within pb.Maximum, the row
            ' count. The record is passed as UserState so the handler can show its file name.
            BackgroundWorker1.ReportProgress(iRowIdx + 1, oVersionDetailRecord)
            If m_Stop Then
                ' Saves the resume point only on Stop. A normal finish leaves m_CurDownIdx at the
                ' value the run started from.
                m_CurDownIdx = iRowIdx + 1
                Exit For
            Else
                If (iRowIdx < iUBound) Then
                    ' Waits 5 seconds between files, but not after the last one.
                    System.Threading.Thread.Sleep(5000)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. A string UserState is a phase message; anything else is taken to be a
    ''' file record from the download loop.
    ''' </summary>
    Private Sub BackgroundWorker1_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        pb.Value = e.ProgressPercentage
        If TypeOf (e.UserState) Is String Then
            lblStatus.Text = e.UserState
            lblProgress.Text = "正在执行更新"
        Else
            Dim oVersionDetailRecord As CVersionDetailTbl.CVersionDetailRecord = e.UserState
            lblStatus.Text = oVersionDetailRecord.FileName
            lblProgress.Text = "正在下载第" & e.ProgressPercentage & "个文件"
        End If
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        btnStart.Enabled = True
        btnStop.Enabled = False
        ' The old log is deleted before saving. Any failure while saving is ignored so it cannot
        ' block the completion handling below.
        Try
            Dim sErrorFile As String = SafePath(Application.StartupPath) & "ErrorLog.txt"
            If (IO.File.Exists(sErrorFile)) Then
                Kill(sErrorFile)
            End If
            m_Logs.SaveTo(sErrorFile)
        Catch ex As Exception

        End Try

        ' Success needs no worker exception and every row written. With 5 rows, 5 successful
        ' writes complete the upgrade, and 4 do not. Closing then triggers FormClosed, which
        ' relaunches the client.
        If e.Error Is Nothing AndAlso m_DownLoadCount >= m_VersionDetailTbl.Rows.Count Then
            lblStatus.Text = "升级完成！"
            g_UpgradeInfo.SaveToFile()
            Call MsgBox(lblStatus.Text, MsgBoxStyle.Exclamation, "升级完成,请重新运行会员管理系统！")
            Me.Close()
        Else
            ' The paused status appears only after a Stop. A run that ends with an error or failed
            ' backups leaves the last status text unchanged.
            If m_CurDownIdx > 0 Then
                lblStatus.Text = "用户暂停!"
            End If
        End If

    End Sub


End Class
