' Runs the multi-client login screen: it checks single-instance, a typed captcha and dongle
' rights, then asks the registry server for the account record and signs the worker on through
' g_App. In the Agent, Table and MultiClient mode it also opens a CDoubleSocket to the chosen
' server and exchanges Login or LoginForce commands until the server allows, rejects or refuses
' the session. A BackgroundWorker then starts the socket listener, and server pushes arrive
' through ExecServerCmd, which marshals them onto the UI thread. The form stays alive, hidden,
' behind the main form; m_bLogin and m_ClientSkt are the state shared by the login, push and
' logout paths.
Imports lbBasicFunctions_V1.lbnFuncs

Imports lbDataAccessHelper.lbnUtilities.Security
Imports VIPCardHardwareLib.MySockets
Imports lbDataAccessHelper.lbnUtilities
Imports System.Windows.Forms
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary
Imports VIPCardLibrary.VIPServer.Registry
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' Implements IExecServerCmd so the socket can deliver server commands and request a logout through
''' this form.
''' </summary>
Public Class frmLoginMulti
    Implements IExecServerCmd

    ''' <summary>
    ''' Created only in OK_Click's multi-client branch; it stays Nothing in every other mode, which
    ''' is why each user checks it first.
    ''' </summary>
    Private m_ClientSkt As CDoubleSocket
    Private m_SocketResult As CSocketResult
    ''' <summary>
    ''' Set True only when the server answers AllowLogin; cleared by SafeLogout and by a ForceLogout
    ''' push, and it gates whether a Logout command is sent.
    ''' </summary>
    Private m_bLogin As Boolean = False
    ''' <summary>
    ''' Saved at login so the later Logout command carries the same PC name as the Login.
    ''' </summary>
    Private m_HostName As String = ""
    Private Const C_ServerInfoIni As String = "ServerInfo.ini"
    Private m_FormSetting As TFormSetting
    ''' <summary>
    ''' Filled only by LoadTestAccountNo; GetCurAccountNo reads it when the account combo, not the
    ''' text box, is in use.
    ''' </summary>
    Private m_arrAccountNoInfo As String()

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order and each failure returns at once: running instance, captcha,
    ''' dongle code, then logon, socket handshake and the shop-union test, before the main form
    ''' opens.
    ''' </summary>
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        Dim bRet As Boolean = False

        If ProgramIsRunning() Then
            MsgBox("程序已经运行了，禁止多次运行！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Return
        End If

        Dim oDisk As New CUDiskAccess
        ' CheckRight runs before the captcha test, but its code is only acted on after the captcha
        ' matches; codes 1, 2 and 3 each stop the login, and any other value lets it continue.
        Dim nMsg As Integer = oDisk.CheckRight()
        ' The expected captcha lives in the Tag; the comparison ignores case, and on a mismatch a
        ' fresh code and image are generated so the same code cannot be retried.
        If StrComp(txtValidNumber.Text, txtValidNumber.Tag, CompareMethod.Text) <> 0 Then
            MsgBox("验证码不正确！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            txtValidNumber.Text = ""
            txtValidNumber.Select()
            PicValidate_Click(sender, e)
            Return
        End If
        Select Case nMsg
            Case 1
                MsgBox("加密狗不存在！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                Return
            Case 2
                MsgBox("授权文件不存在！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                Return
            Case 3
                MsgBox("非授权用户！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                Return
        End Select

        ' BeginTask and EndTask bracket both the user-type lookup and Logon; Finally restores the
        ' cursor and ends the task even when an exception returns early.
        Try
            g_App.DB.BeginTask()
            Me.Cursor = Cursors.WaitCursor
            Dim eUserType As Security.lbeUserType = oDisk.GetUserType(txtWorkerNo.Text, txtPassword.Text)
            bRet = Logon(eUserType)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Return
        Finally
            g_App.DB.EndTask()
            Me.Cursor = Cursors.Default
        End Try

        If bRet Then

            ' The socket handshake happens only when all three global settings match; in other
            ' modes m_ClientSkt stays Nothing and the later check skips the listener.
            If (TVersionInfo.gRunEnvironment = lbeRunEnvironment.Agent) AndAlso (TVersionInfo.gSoftwareType = lbeSoftwareType.Table) AndAlso (TVersionInfo.gSupportMode = lbeSupportMode.MultiClient) Then


                m_ClientSkt = New CDoubleSocket(Me)
                m_SocketResult = New CSocketResult(lbeSocketResultID.OK, "")

                Dim oCmd As New CUserCmd(g_App.RegisterID, g_App.CurrentUser.UserID, CUserCmd.lbeClientCmdType.Login)

                m_HostName = PCInfo.GetHostHame()
                oCmd.PCName = m_HostName

                Dim Temp As Integer = 0
                ' The server address comes from cboServers, and the same value 12998 is passed in
                ' all three SendCmd calls in this form, so a change must be made in each.
                Dim Result As CUserCmd = m_ClientSkt.SendCmd(cboServers.Text, 12998, oCmd)
                ' Each pass handles one reply; Temp counts the replies seen, so a RejectIt after a
                ' LoginForce has already been sent ends the login without another prompt.
                While True
                    ' A Nothing reply is treated as no server listening and aborts the login.
                    If (Result Is Nothing) Then
                        MsgBox("服务端未开启!", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                        Return
                    Else

                        Select Case Result.ServerCmdType
                            Case CUserCmd.lbeServerCmdType.AllowLogin
                                m_bLogin = True
                                Exit While
                            Case CUserCmd.lbeServerCmdType.MoreThanMaxConnCount

                                MsgBox("超过最大连接数！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                                Return
                            Case CUserCmd.lbeServerCmdType.RejectIt

                                If (Temp > 0) Then

                                    Return
                                End If

                                ' Yes sends a LoginForce for this user and PC name, and the loop then
                                ' re-checks the server's reply to it.
                                If (MsgBox("当前用户已在其他地方登录，要强行进行系统吗？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, g_App.MsgBoxTitle) = vbYes) Then

                                    oCmd = New CUserCmd(g_App.RegisterID, g_App.CurrentUser.UserID, CUserCmd.lbeClientCmdType.LoginForce)
                                    oCmd.PCName = m_HostName
                                    Result = m_ClientSkt.SendCmd(cboServers.Text, 12998, oCmd)
                                Else
                                    Return
                                End If
                            ' Any other reply leaves the loop with m_bLogin still False, so the
                            ' m_bLogin check further down stops before the main form opens.
                            Case Else
                                Exit While
                        End Select

                        Temp = Temp + 1
                    End If

                End While

                If (m_SocketResult.ResultID <> lbeSocketResultID.OK) Then
                    If Not (BackgroundWorker1.IsBusy) Then


                        BackgroundWorker1.RunWorkerAsync()
                    End If
                End If

            End If

        End If

        If bRet Then

            ' Even after a good logon, accounts whose registry info is not shop-union are refused
            ' here.
            If Not (g_App.RegistryInfo.IsShopUnion()) Then
                MsgBox("本软件是商家联盟系统，非商家联盟帐号禁止进入！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                Return
            End If

            ' With a socket present the login must have been allowed; the worker then calls
            ' m_ClientSkt.Start on its own thread.
            If (Not m_ClientSkt Is Nothing) Then

                If Not m_bLogin Then
                    Return
                End If
                BackgroundWorker1.WorkerReportsProgress = True
                BackgroundWorker1.WorkerSupportsCancellation = True
                BackgroundWorker1.RunWorkerAsync()
            End If

            ' The login form is hidden rather than closed, so its socket, worker and logout
            ' handling stay alive while the main form holds a reference to it.
            Me.Hide()
            Dim oMainFrm As New frmMainExtend
            oMainFrm.frmLogin = Me
            g_App.MainForm = oMainFrm
            g_App.MainForm.ShowMe()
            Me.Hide()

        ElseIf g_App.Errors.Count > 0 Then
            ' Only the first error's ID is used to decide which input gets focus; 10001 focuses
            ' the account combo in testing versions and the account text box otherwise.
            Select Case g_App.Errors(0).ID
                Case 10001
                    If g_App.VersionInfo.TestingVersion Then
                        cboAccountNo.Select()
                    Else
                        txtRegAccountID.Select()
                    End If
                Case 10002 'pasword
                    txtPassword.Select()
            End Select
        End If

    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the values of the controls registered with m_FormSetting in Load, so they are restored
    ''' on the next start.
    ''' </summary>
    Private Sub frmLoginMulti_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        m_FormSetting.StoreLastValues()
    End Sub


    Private Sub frmLoginMulti_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Closing the form sends a Logout only in MultiClient Table mode; SafeLogout itself skips
        ' sending when there is no socket or no active login.
        If (TVersionInfo.gSupportMode = lbeSupportMode.MultiClient) AndAlso (g_App.VersionInfo.SoftwareType = lbeSoftwareType.Table) Then
            SafeLogout()
        End If
    End Sub

    Private Sub frmLogin_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Dim ServerInfoArray As String()
        Dim i As Integer
        ' InitApp must run before anything that reads g_App, such as the server list.
        InitApp()
        ServerInfoArray = g_App.ReadServerInfo("")
        cboServers.Items.Clear()
        ' Each configured server string becomes a combo entry and the first is preselected.
        For i = 0 To ServerInfoArray.GetUpperBound(0)
            cboServers.Items.Add(ServerInfoArray(i))
        Next
        If (cboServers.Items.Count > 0) Then
            cboServers.SelectedIndex = 0
        End If
        ' From here to the end of Load, any runtime error is skipped and execution continues with
        ' the next statement.
        On Error Resume Next
        Me.BackgroundImage = g_App.AgentInfo.LoginBackInternetImg()
        If BackgroundImage IsNot Nothing Then
            ' The window is resized to match the agent's login background image when one is
            ' provided.
            Me.Size = New Size(BackgroundImage.Width, BackgroundImage.Height)
        End If

        Dim sValidateCode As String = ""
        Dim oCreator As New TValidateCode()
        ' The random code is kept in the Tag and drawn into PicValidate; OK_Click compares the
        ' typed text against this Tag.
        txtValidNumber.Tag = oCreator.GetRandomString() '生成验证码
        PicValidate.Image = oCreator.CreateImage(txtValidNumber.Tag)  '生成验证码背景图片

        If (g_App.VersionInfo.DatabaseType = lbeDBEngine.Firebird) Then
            btnStartUseProgram.Visible = False
        Else
            btnStartUseProgram.Visible = True
        End If

        txtWorkerNo.Select()

        ' ProgramIsStarted is read from the ini once; when it is off, the test account list is
        ' loaded and the combo is shown instead of the account text box.
        Dim bTesting As Boolean = ProgramIsStarted
        If (Not bTesting) Then
            LoadTestAccountNo()
        End If
        ' Registered after the server and account lists are filled, so the restored last values
        ' apply to loaded lists.
        m_FormSetting = New TFormSetting(g_App, Me)
        m_FormSetting.Add(Me.txtRegAccountID)
        m_FormSetting.Add(Me.txtWorkerNo)
        m_FormSetting.Add(Me.cboServers)
        m_FormSetting.Add(Me.cboAccountNo)
        m_FormSetting.ReadlastValues()
        pFormatTextBoxHeight()
        If Not (bTesting) Then
            btnStartUseProgram.Visible = True

        Else
            btnStartUseProgram.Visible = False
        End If
        cboAccountNo.Visible = Not (bTesting)
        txtRegAccountID.Visible = (bTesting)
        ' When the agent forbids changing the account, its own account number is filled in and
        ' locked; otherwise the ini flag AllowChangeAccount decides whether the box is editable.
        If (Not g_App.AgentInfo.AllowChangeAccountNo()) Then
            txtRegAccountID.Text = g_App.AgentInfo.RegAccountNo()
            txtRegAccountID.Enabled = False

        Else
            If (Not AllowChangeAccount()) Then
                txtRegAccountID.Enabled = False
            Else
                txtRegAccountID.Enabled = True
            End If
        End If
        btnStartUseProgram.Visible = False
    End Sub

    ''' <summary>
    ''' Sets every TextBox and ComboBox in Panel1 to the captcha image height; AutoSize is turned
    ''' off first because otherwise a TextBox keeps its font-based height.
    ''' </summary>
    Private Sub pFormatTextBoxHeight()
        Dim ctl As Control
        Dim fHeight As Single = Me.PicValidate.Height
        For Each ctl In Me.Panel1.Controls
            If TypeOf ctl Is TextBox Then
                ctl.AutoSize = False
                ctl.Height = fHeight
            ElseIf TypeOf ctl Is ComboBox Then
                ctl.AutoSize = False
                ctl.Height = fHeight
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each stored entry is split at ':'; the right-hand part is shown in the combo, and
    ''' GetCurAccountNo maps it back to the left-hand part.
    ''' </summary>
    Private Sub LoadTestAccountNo()
        txtRegAccountID.Visible = Not (g_App.VersionInfo.TestingVersion)
        cboAccountNo.Visible = g_App.VersionInfo.TestingVersion
        m_arrAccountNoInfo = g_App.ReadAccountNoInfo("")
        Dim sAccountValue As String = ""

        cboAccountNo.Items.Clear()
        For i As Integer = 0 To m_arrAccountNoInfo.GetUpperBound(0)
            sAccountValue = Trim(RightString(m_arrAccountNoInfo(i), ":"))
            cboAccountNo.Items.Add(sAccountValue)
        Next
        If (cboAccountNo.Items.Count > 0) Then
            cboAccountNo.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' When the text box is visible its text is the account; otherwise the combo text is matched,
    ''' ignoring case, against each entry's trimmed right part, and that entry's trimmed left part
    ''' is returned, or "" when none match.
    ''' </summary>
    Private Function GetCurAccountNo() As String
        If (txtRegAccountID.Visible) Then
            Return txtRegAccountID.Text
        End If
        Dim sAccountValue As String = ""
        Dim sAccountNo As String = cboAccountNo.Text
        For i As Integer = 0 To m_arrAccountNoInfo.GetUpperBound(0)
            sAccountValue = Trim(RightString(m_arrAccountNoInfo(i), ":"))
            If StrComp(sAccountValue, sAccountNo, CompareMethod.Text) = 0 Then
                Return Trim(LeftString(m_arrAccountNoInfo(i), ":"))
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Fetches the account's registry record from the chosen server, applies expiry and state
    ''' rules, connects, and then signs on according to the dongle's user type; on any failure the
    ''' database is closed.
    ''' </summary>
    Function Logon(ByVal eUserType As Security.lbeUserType) As Boolean
        Dim bRet As Boolean = False

        g_App.Errors.Clear()

        Dim nRegisterID As Integer = 0
        Dim oRecord As CRegistryTbl.CRegistryRecord = g_App.RequestRegistry(cboServers.Text, GetCurAccountNo())
        If Not oRecord Is Nothing Then
            nRegisterID = oRecord.RegisterID
        End If


        ' A missing record or a RegisterID of 0 or less counts as failure and shows any queued
        ' error.
        If nRegisterID > 0 Then
            Dim sPrefix As String = "帐号：" & GetCurAccountNo()
            Dim bWarning As Boolean = False

            Dim d2 As Date = FormatDate(Now())
            ' bWarning becomes True only when today is later than the cut-off date; on the cut-off
            ' day itself the account is still treated as current.
            If d2 <= oRecord.Cut_Off_Date Then
                bWarning = False
            Else
                bWarning = True
            End If

            Dim sMsg As String = sPrefix & "(到期日期:" & FormatDate(oRecord.Cut_Off_Date) & ")快到期了！" & vbCrLf & " 请尽快延期..."
            If (bWarning) Then
                sMsg = sPrefix & "(到期日期:" & FormatDate(oRecord.Cut_Off_Date) & ")到期了！" & vbCrLf & " 请尽快延期..."
            End If
            ' Expired Testing and Stopped accounts are refused, expired NormalDay and
            ' HasRegistered accounts only get a warning, and Obsoleted accounts are always
            ' refused.
            Select Case oRecord.RegState
                Case lbeRegState.Testing
                    If (bWarning) Then

                        MsgBox(sMsg, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, g_App.MsgBoxTitle)
                        Return False
                    End If

                Case lbeRegState.NormalDay
                    If (bWarning) Then
                        MsgBox(sMsg, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, g_App.MsgBoxTitle)
                    End If
                Case lbeRegState.HasRegistered
                    If (bWarning) Then
                        MsgBox(sMsg, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, g_App.MsgBoxTitle)
                    End If
                Case lbeRegState.Stopped
                    If bWarning Then
                        MsgBox(sPrefix & "到期停用！", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, g_App.MsgBoxTitle)
                        Return False
                    End If

                Case lbeRegState.Obsoleted
                    MsgBox(sPrefix & "被禁用！", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, g_App.MsgBoxTitle)
                    Return False
            End Select

            ' If ConnectToServer fails, bRet stays False and the database is closed below.
            If ConnectToServer(cboServers.Text, oRecord) Then
                Select Case eUserType

                    ' This user type logs on with the register ID alone, without worker number or
                    ' password.
                    Case Security.lbeUserType.eRegAgentCatelog
                        bRet = True
                        g_App.LogonWithRegister(nRegisterID)
                    Case Security.lbeUserType.eRegisteredCustomer
                        ' This user type opens the agent functions dialog and still returns False,
                        ' so the main form is never shown for it.
                        bRet = False
                        Dim oFormReg As New frmAgentFuncs(Me)
                        oFormReg.ShowDialog()
                    Case Else
                        bRet = g_App.Logon(nRegisterID, txtWorkerNo.Text, txtPassword.Text)

                        ' After a normal MultiClient logon the global testing flag follows the
                        ' record: IsTesting below 1 with NormalDay clears it, IsTesting above 0
                        ' sets it, and other cases leave it unchanged.
                        If bRet AndAlso (TVersionInfo.gSupportMode = lbeSupportMode.MultiClient) Then
                            If (oRecord.IsTesting < 1) AndAlso oRecord.RegState = lbeRegState.NormalDay Then
                                TVersionInfo.gTestingVersion = False
                            ElseIf (oRecord.IsTesting > 0) Then
                                TVersionInfo.gTestingVersion = True
                            End If

                        End If
                        If Not bRet Then
                            g_App.Errors.DisplayErrorMsgIfExist()
                        End If
                End Select
            End If
        Else
            bRet = False
            g_App.Errors.DisplayErrorMsgIfExist()
        End If

        If Not bRet Then
            g_App.DB.Close()
        End If
        Return bRet
    End Function

    Delegate Sub ExecServerCmdDelegate(ByVal oUserCmd As CUserCmd)

    ''' <summary>
    ''' Called by the socket, possibly from another thread; Invoke runs OnExecServerCmd on the
    ''' form's UI thread and the caller waits until it finishes.
    ''' </summary>
    Public Sub ExecServerCmd(ByVal oUserCmd As CUserCmd) Implements IExecServerCmd.ExecServerCmd
        Me.Invoke(New ExecServerCmdDelegate(AddressOf OnExecServerCmd), oUserCmd)
    End Sub

    ''' <summary>
    ''' The server's reply to Logout is not examined; m_bLogin is cleared in every case so a second
    ''' call sends nothing.
    ''' </summary>
    Public Sub SafeLogout() Implements IExecServerCmd.SafeLogout
        If (Not m_ClientSkt Is Nothing) Then


            If (m_bLogin) Then
                Dim oCmd As New CUserCmd(g_App.RegisterID, g_App.CurrentUser.UserID, CUserCmd.lbeClientCmdType.Logout)
                oCmd.PCName = m_HostName
                Dim Result As CUserCmd = m_ClientSkt.SendCmd(cboServers.Text, 12998, oCmd)
            End If


        End If

        m_bLogin = False
    End Sub

    ''' <summary>
    ''' A ForceLogout push clears m_bLogin before Close, so the FormClosing call to SafeLogout sends
    ''' no Logout for a session the server already moved elsewhere.
    ''' </summary>
    Protected Sub OnExecServerCmd(ByVal oUserCmd As CUserCmd)
        Select Case oUserCmd.ServerCmdType
            Case CUserCmd.lbeServerCmdType.ForceLogout
                MsgBox("当前用户，已经在其它电脑登录了！程序自动退出")

                m_bLogin = False

                If Not (m_ClientSkt Is Nothing) Then


                    ' Listening and the background worker are stopped before the form closes.
                    m_ClientSkt.StopListen()
                End If
                If BackgroundWorker1.IsBusy() Then


                    BackgroundWorker1.CancelAsync()
                End If
                Me.Close()
            Case CUserCmd.lbeServerCmdType.MoreThanMaxConnCount

                MsgBox("超过连接数量")
            Case CUserCmd.lbeServerCmdType.AllowIt

        End Select
    End Sub

    ''' <summary>
    ''' Runs on the worker thread and repeats the mode check from OK_Click before starting the
    ''' socket listener.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        If TVersionInfo.gRunEnvironment = lbeRunEnvironment.Agent AndAlso TVersionInfo.gSoftwareType = lbeSoftwareType.Table AndAlso TVersionInfo.gSupportMode = lbeSupportMode.MultiClient Then


            If (Not m_ClientSkt Is Nothing) Then
                m_ClientSkt.Start()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Confirming writes ProgramStarted=1 to the ini, so later starts skip the test account list;
    ''' the form switches to the account text box and clears the account and worker fields.
    ''' </summary>
    Private Sub btnApplyRegiserForTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartUseProgram.Click

        If MsgBox("要结束试用，正式启用系统吗", MsgBoxStyle.Question + MsgBoxStyle.YesNo, g_App.MsgBoxTitle) = MsgBoxResult.Yes Then
            Me.ProgramIsStarted = True

            cboAccountNo.Visible = False
            txtRegAccountID.Visible = True
            btnStartUseProgram.Visible = False
            txtRegAccountID.Text = ""
            txtWorkerNo.Text = ""
            If Not (g_App.AgentInfo.AllowChangeAccountNo()) Then
                txtRegAccountID.Text = g_App.AgentInfo.RegAccountNo()
                txtRegAccountID.Enabled = False
                txtWorkerNo.Select()

            Else
                txtRegAccountID.Enabled = True
                txtRegAccountID.Select()
                MsgBox("请输入您的正式帐号，后进入系统！", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)

            End If


        End If
    End Sub

    ''' <summary>
    ''' Connects to the host part of the selected server (the text before ':') and, when the
    ''' new-registry dialog returns OK, copies the new account, worker number and password into the
    ''' login fields.
    ''' </summary>
    Private Sub pApplyTest()
        Dim oApp As TVIPSystemSvrApplication
        oApp = New TVIPSystemSvrApplication

        oApp.DB.ConnectInfo.ServerName = Trim(lbcString.LeftString(cboServers.Text, ":"))
        oApp.DB.ConnectInfo.UserID = "sa"
        oApp.DB.ConnectInfo.Pwd = "YOUR_DB_PASSWORD"
        If oApp.ConnectToServer(oApp.DB.ConnectInfo.ServerName) Then
            Dim oRegTbl As New CRegistryTbl(oApp)
            Dim oFrmRegistry As New frmRegistry(oRegTbl, lbeEditStatus.esNew, Nothing)
            If oFrmRegistry.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                Dim oNewREcord As CRegistryTbl.CRegistryRecord = oFrmRegistry.RegistryRecord


                With oNewREcord

                    txtRegAccountID.Text = .RegAccountID

                    txtWorkerNo.Text = .RegWorkNo
                    txtPassword.Text = .RegPassword

                End With
                oNewREcord = Nothing
            End If
        Else
            MsgBox("不能连接到服务器！", MsgBoxStyle.Critical, "连接错误")
        End If
    End Sub

    ''' <summary>
    ''' Generates a new code, swaps in its image and disposes the previous image to release its
    ''' resources.
    ''' </summary>
    Private Sub PicValidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicValidate.Click
        Dim oCreator As New TValidateCode()
        txtValidNumber.Tag = oCreator.GetRandomString() '生成验证码
        Dim oImg As Image = PicValidate.Image
        PicValidate.Image = oCreator.CreateImage(txtValidNumber.Tag)  '生成验证码背景图片
        If Not (oImg Is Nothing) Then
            oImg.Dispose()
            oImg = Nothing
        End If
        txtValidNumber.AutoSize = False
        txtValidNumber.Height = PicValidate.Height

    End Sub

    ''' <summary>
    ''' Backed by the ProgramStarted key in section AccountNoInfo of ServerInfo.ini in the startup
    ''' folder; a value above 0 reads as True and the setter stores 1 or 0.
    ''' </summary>
    Public Property ProgramIsStarted() As Boolean
        Get
            Dim ProgramStarted As Integer
            Dim sIniPath As String = SafePath(Application.StartupPath) & C_ServerInfoIni
            Dim oIni As CIni
            oIni = New CIni(sIniPath)
            ProgramStarted = TxtToNum(Trim(oIni.ReadValue("AccountNoInfo", "ProgramStarted", "")))
            Return IIf(ProgramStarted > 0, True, False)
        End Get
        Set(ByVal Value As Boolean)
            Dim ProgramStarted As Integer
            Dim sIniPath As String = SafePath(Application.StartupPath) & C_ServerInfoIni
            Dim oIni As CIni
            oIni = New CIni(sIniPath)
            ProgramStarted = IIf(Value, 1, 0)
            oIni.WriteValue("AccountNoInfo", "ProgramStarted", ProgramStarted)
        End Set
    End Property
    ''' <summary>
    ''' Reads AllowChangeAccount from the same ini section and returns True only when its value
    ''' converts to a number above 0.
    ''' </summary>
    Public Function AllowChangeAccount() As Boolean
        Dim ProgramStarted As Integer
        Dim sIniPath As String = SafePath(Application.StartupPath) & C_ServerInfoIni
        Dim oIni As CIni
        oIni = New CIni(sIniPath)
        ProgramStarted = TxtToNum(Trim(oIni.ReadValue("AccountNoInfo", "AllowChangeAccount", "")))
        Return IIf(ProgramStarted > 0, True, False)
    End Function

End Class
