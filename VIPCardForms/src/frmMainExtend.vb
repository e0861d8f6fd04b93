' Acts as the application's main window: a docking panel shows feature forms as document tabs,
' alongside a toolbar, a permission-driven menu, status labels, a timer and a background worker.
' On load it sets the theme and title, builds the menu from g_App.UR.Funcs and routes menu clicks
' through OnExecMenuItemFunc to CFuncExecutor. Docked forms are tracked in two places:
' m_OpenedFormList holds the forms that CloassAllChildForm closes as a group, and m_DockedFormList
' holds forms keyed by their upper-cased Name so they can be found and reused. Depending on the
' edition, the timer makes backups or calls the idle-connection shutdown, and the worker runs
' post-logon work once and then cache synchronisation, feeding a status-bar progress bar. Closing
' asks for confirmation unless Tag is "ExitApp", then detaches handlers, closes child forms and
' disconnects the database.
Imports VIPCardIcons
Imports VIPCardLibrary
Imports VIPCardLibrary.Arithmetic
Imports lbDataAccessHelper.lbnUtilities

''' <summary>
''' Implements IMainForm so other code can drive the window through g_App.MainForm; the Ctrl+F11
''' handler below casts that reference back to frmMainExtend.
''' </summary>
Public Class frmMainExtend : Inherits System.Windows.Forms.Form
    Implements IMainForm
    ''' <summary>
    ''' Key passed to TCommonOperation.gFillCtlToolBar to choose which functions appear on the
    ''' toolbar.
    ''' </summary>
    Private Const C_FuncKey As String = "mnuHomePage"
    ''' <summary>
    ''' Forms shown by CreateDockForm and CreateDockForms; CloassAllChildForm empties it, and
    ''' CloseChildForm removes entries by Name.
    ''' </summary>
    Private m_OpenedFormList As New List(Of Form)
    ''' <summary>
    ''' Records whether the ExecuteFunc handlers are attached, plus the IDs of the last top-menu and
    ''' last executed menu functions.
    ''' </summary>
    Private m_CallerInfo As New CMainFormCallerInfo()
    Public frmLogin As Form = Nothing
    Private m_NavigateForm As frmNavigate_Read = Nothing
    Private m_SqlLogViewForm As frmSqlLogViewer = Nothing
    ''' <summary>
    ''' Suffix for "Window n" titles in ShowNewForm; reset to 0 by CloseAllToolStripMenuItem_Click.
    ''' </summary>
    Private m_ChildFormNumber As Int32
    ''' <summary>
    ''' Set after CallFormShowDialog returns and cleared by OnExecMenuItemFunc, which then calls
    ''' ResetMenuExec.
    ''' </summary>
    Private m_CallingFormDialog As Boolean = False
    Private m_frmActiveUserList As frmActiveUserList = Nothing
    Private m_MainMenuCreator As CMainMenuCreator
    ''' <summary>
    ''' Keys are UCase(form.Name), so lookups ignore case. SortedList.Add throws on a duplicate key,
    ''' which is why callers check OpenExistedDockForm first. Values(0) is the entry with the
    ''' alphabetically first key.
    ''' </summary>
    Private m_DockedFormList As New SortedList(Of String, WeifenLuo.WinFormsUI.Docking.DockContent)
    ''' <summary>
    ''' Screen bounds captured in Load; CallFormShowDialog uses them to keep dialogs within the
    ''' screen.
    ''' </summary>
    Private m_ScreenRC As Rectangle
    ''' <summary>
    ''' Makes BackgroundWorker1_DoWork call g_App.OnAfterUserLogon only on its first run.
    ''' </summary>
    Private m_FirstRun As Boolean = True
    ''' <summary>
    ''' Last active document that is not the navigation page; the Home key uses it to switch back
    ''' and forth.
    ''' </summary>
    Private m_OldActivatedDoc As WeifenLuo.WinFormsUI.Docking.DockContent = Nothing

    Public ReadOnly Property MainMenuCreator() As CMainMenuCreator
        Get
            Return Me.m_MainMenuCreator
        End Get
    End Property

    ''' <summary>
    ''' Creates an empty MDI child titled from a running counter, so the third call yields "Window
    ''' 3".
    ''' </summary>
    Private Sub ShowNewForm(ByVal sender As Object, ByVal e As EventArgs)
        ' Create a new instance of the form to be created.
        Dim ChildForm As New Form
        ' Make it a child of this MDI form before showing it.
        ChildForm.MdiParent = Me
        m_ChildFormNumber += 1
        ChildForm.Text = "Window " & m_ChildFormNumber
        ChildForm.Show()
    End Sub

    Private Sub CloseAllToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        For Each childForm As Form In Me.MdiChildren
            childForm.Close()
        Next
        ' Numbering restarts at 1 on the next ShowNewForm.
        m_ChildFormNumber = 0
    End Sub

    Private Sub OpenFile(ByVal sender As Object, ByVal e As EventArgs)
        Dim OpenFileDialog As New OpenFileDialog()
        OpenFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        ' The filter string pairs a display label with a pattern, separated by '|': text files are
        ' listed first, then all files.
        OpenFileDialog.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        If (OpenFileDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK) Then
            Dim FileName As String = OpenFileDialog.FileName
        End If
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim SaveFileDialog As New SaveFileDialog()
        SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        SaveFileDialog.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        If (SaveFileDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK) Then
            Dim FileName As String = SaveFileDialog.FileName
        End If
    End Sub

    ''' <summary>
    ''' Runs g_App.OnBeforeExitApplication for every close reason, including cancelled closes. A
    ''' close by Task Manager is never prompted. In Firebird single-client mode a logout dialog
    ''' appears: OK makes a backup and lets the close continue, Abort cancels it, and any other
    ''' result continues. In all other modes a Yes/No prompt appears and No cancels.
    ''' </summary>
    Private Sub frmMainExtend_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        g_App.OnBeforeExitApplication()
        Select Case e.CloseReason
            Case System.Windows.Forms.CloseReason.TaskManagerClosing
            Case Else
                ' ExitApp sets this tag so that forced exits, such as the duplicate-server check
                ' in Load, close without asking.
                If Me.Tag = "ExitApp" Then Return
                Dim frmLogout As Form = Nothing
                If TVersionInfo.gDatabaseType = lbeDBEngine.Firebird AndAlso TVersionInfo.gSupportMode = lbeSupportMode.SingleClient Then
                    Try
                        frmLogout = New frmLogout
                        Select Case frmLogout.ShowDialog()
                            Case Windows.Forms.DialogResult.OK
                                g_App.AutoTask.MakeBackup(False)
                            Case Windows.Forms.DialogResult.Abort
                                e.Cancel = True
                        End Select
                    Catch ex As Exception
                        ' An error in the logout dialog is shown, but e.Cancel stays False, so the
                        ' window still closes.
                        MsgBox(ex.Message, MsgBoxStyle.Critical)
                    End Try
                ElseIf MsgBox("要退出系统吗", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, g_App.MsgBoxTitle) = MsgBoxResult.Yes Then
                Else
                    e.Cancel = True
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Fills the toolbar, then adds the agent title control. AgentID 1 gets a CtlLtdTitle styled
    ''' from resource icons and colours. Any other agent gets a CtlLtdTitleEx whose images and
    ''' colour are read through late-bound property reads, and that colour is also applied to the
    ''' toolbar and menu strip. Any failure is reported in a message box.
    ''' </summary>
    Private Sub pInitControls()
        With Me
            .SuspendLayout()
            Me.CtlToolBar1.SetRightToLeft()
            TCommonOperation.gFillCtlToolBar(C_FuncKey, Me.CtlToolBar1, True)
            Try

                Dim Image As Image
                Image = g_App.GetCompanyImage()
                If Not g_App.AgentInfo Is Nothing Then
                    With g_App.AgentInfo
                        ' The null check ensures the title control is created and added only once,
                        ' even if this method runs again.
                        If m_AgentControl Is Nothing Then
                            If .AgentID() = 1 Then
                                Dim oLtdTitle As New CtlLtdTitle()
                                m_AgentControl = oLtdTitle
                                Me.Controls.Add(m_AgentControl)
                                oLtdTitle.BackColor = Me.CtlToolBar1.BackColor
                                oLtdTitle.LtdImg = VipCardResDll.CResAgentInfo.gLtdTitleIcon().ToBitmap()
                                oLtdTitle.LtdNameColor = VipCardResDll.CResAgentInfo.gLtdTitleColor()
                                oLtdTitle.LtdName = .AgentName()
                                oLtdTitle.LtdURL = .AgentURL()
                                oLtdTitle.MiddleTitleColor = VipCardResDll.CResAgentInfo.gLtdMidTitleColor()
                                oLtdTitle.MiddleTitle = .AgentMidTitle()
                            Else
                                Dim oLtdTitleEx As New CtlLtdTitleEx()
                                m_AgentControl = oLtdTitleEx
                                Dim oResAgentInfo As New VipCardResDll.CResAgentInfo()
                                Me.Controls.Add(m_AgentControl)
                                ' CallByName reads the property by name at run time; if the
                                ' property is missing it throws, and the Catch below reports the
                                ' error.
                                Dim oBackColor As Color = CallByName(oResAgentInfo, "FormBackColor", CallType.Get)
                                oLtdTitleEx.LtdImg = CallByName(oResAgentInfo, "LeftTitleImg", CallType.Get)
                                oLtdTitleEx.MiddleImg = CallByName(oResAgentInfo, "MiddleTitleImg", CallType.Get)
                                oLtdTitleEx.BackColor = oBackColor
                                Me.CtlToolBar1.BackColor = oBackColor
                                Me.MenuStrip.BackColor = oBackColor
                                oLtdTitleEx.LtdURL = .AgentURL()
                            End If
                            ' BringToFront is needed because the Resize handler places the control
                            ' at the toolbar's Top, over the toolbar area.
                            m_AgentControl.Margin = New Padding(3, 0, 0, 0)
                            m_AgentControl.BringToFront()
                        End If
                    End With
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            Finally
                ' ResumeLayout is in Finally so layout resumes even if building the title control
                ' fails.
                .ResumeLayout()
            End Try
            ' The Resize handler is called directly so the new control gets its bounds before any
            ' real resize happens.
            Me.frmMainExtend_Resize(Me, Nothing)
        End With
    End Sub

    ''' <summary>
    ''' Order matters: config and toolbar come first, and the worker starts last. Its first run performs
    ''' post-logon work on the shared connection, which serves one thread at a time, so it starts once
    ''' the rest of Load (navigation page, first-use notice) has read what it needs.
    ''' </summary>
    Private Sub frmMainExtend_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.OnSetControlsConfig()
        Me.pInitControls()
        ' Must be captured before anything opens a dialog through CallFormShowDialog.
        m_ScreenRC = PCInfo.GetScreenBounds()
        '--------------------------------------
        Me.tmrAutoTask.Enabled = False
        Me.lblUser.AutoSize = True
        Me.lblUser.Text = "帐号：" & g_App.RegistryInfo.RegAccountID & ",工号：" & g_App.CurrentUser.WorkerNo & ", 姓名: " & g_App.CurrentUser.Name _
                            & "，店面：" & g_App.OpShop.ShopName & "  "
        Dim SubVersionNbr As String
        Dim UpgradeInfo As VIPCardLibrary.VIPServer.Registry.CUpgradeInfo
        SubVersionNbr = ""
        ' The displayed version is the larger of the stored old version and the running version,
        ' formatted as "major.0.sub". For example, stored 5, running 6 and sub-version 3 display
        ' "6.0.3". The raised value is not written back here.
        UpgradeInfo = New VIPCardLibrary.VIPServer.Registry.CUpgradeInfo(g_App.FileManager.AppPath)
        With UpgradeInfo
            .LoadFromFile()
            If (.OldVersionNbr < TVersionInfo.gVersionNumber) Then
                .OldVersionNbr = VIPCardLibrary.TVersionInfo.gVersionNumber
            End If
            SubVersionNbr = CStr(.OldVersionNbr) & ".0." & CStr(.OldSubVersionNbr)
        End With
        Dim sSoftwareType As String = IIf(TVersionInfo.gSoftwareType = lbeSoftwareType.Server, "服务端", "客户端")
        If TVersionInfo.gSupportMode = lbeSupportMode.SingleClient Then
            ' Single-client builds show only the version; other builds add the edition and the
            ' server name, trimmed by LeftString at ','.
            Me.lblServer.Text = "版本 " & SubVersionNbr
        Else
            Me.lblServer.Text = "版本 " & SubVersionNbr & " (" & sSoftwareType & "), 服务器: " & _
                lbBasicFunctions_V1.lbnFuncs.lbcString.LeftString(g_App.DB.ConnectInfo.ServerName, ",")
        End If

        ' The menu is built from every function in g_App.UR.Funcs using the 24-pixel image list,
        ' with shortcut items excluded.
        m_MainMenuCreator = New CMainMenuCreator(g_App, Me.MenuStrip, g_App.AppService.GetImageList(Enums.lbeMenuImgList.ImagesList_24))
        Me.m_MainMenuCreator.AddMenus(g_App.UR.Funcs, New CMainMenuCreatorArgs(lbeMainMenuCreateOption.ExcludeShortCut))
        ' Both the user-right object and the menu creator send clicks to OnExecMenuItemFunc.
        ' bAddHandlers records this so OnRemoveAllHandlers detaches them only once.
        AddHandler g_App.UR.ExecuteFunc, AddressOf OnExecMenuItemFunc
        AddHandler Me.m_MainMenuCreator.ExecuteFunc, AddressOf Me.OnExecMenuItemFunc
        Me.m_CallerInfo.bAddHandlers = True
        Me.DispalyNavigateForm()
        ' Only a multi-client server running as the user program hosts the active-user list. If
        ' that list is still not listening after a 200 ms pause, the user is told only one server
        ' program may run at once, and ExitApp closes without a prompt.
        If TVersionInfo.gRunEnvironment = lbeRunEnvironment.USERProgram AndAlso _
                TVersionInfo.gSoftwareType = lbeSoftwareType.Server AndAlso TVersionInfo.gSupportMode = lbeSupportMode.MultiClient Then
            Me.DisplayActiveUserList()
            System.Threading.Thread.Sleep(200)
            If Not Me.m_frmActiveUserList.IsListening() Then
                MsgBox("同一时间，只能打一个服务器端程序！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                Me.ExitApp()
            End If
        End If
        ' Each of the three edition cases runs the timer every 10 s. Only a user-client server
        ' also opens the auto-task viewer. Any other combination leaves the timer disabled, as set
        ' earlier in Load.
        If TVersionInfo.gDatabaseType = lbeDBEngine.Firebird AndAlso TVersionInfo.gSoftwareType = lbeSoftwareType.Server Then
            Me.tmrAutoTask.Interval = 10000
            Me.tmrAutoTask.Enabled = True
        ElseIf TVersionInfo.gRunEnvironment = lbeRunEnvironment.UserClient AndAlso TVersionInfo.gSoftwareType = lbeSoftwareType.CLient Then
            Me.tmrAutoTask.Interval = 10000
            Me.tmrAutoTask.Enabled = True
        ElseIf TVersionInfo.gRunEnvironment = lbeRunEnvironment.UserClient AndAlso TVersionInfo.gSoftwareType = lbeSoftwareType.Server Then
            Me.tmrAutoTask.Interval = 10000
            Me.tmrAutoTask.Enabled = True
            Me.DisplayAutoTaskViewer()
        End If
        ' From here on, errors in the icon, the INI read, the notice form or the worker start are
        ' skipped silently.
        On Error Resume Next
        Me.Icon = g_App.AgentInfo.LtdSmallIcon()
        If TVersionInfo.gAllowFirstNavNotice Then
            Dim oValue As String = g_App.FileManager.Ini.ReadValue("FirstNavNotice", "NotAppear")
            ' The first-use notice is shown unless the INI value equals "true", compared without
            ' regard to case.
            If StrComp(oValue, "true", CompareMethod.Text) <> 0 Then
                Dim frmFirstNavNotice As frmFirstNavNotice = New frmFirstNavNotice()
                frmFirstNavNotice.Show(Me)
            End If
        End If
        Me.OnStartBackgroupWorker()
    End Sub

    ''' <summary>
    ''' Home moves between the navigation page and the work in progress. From a product viewer it
    ''' jumps to the docked product list. From the product list it is passed straight to the base
    ''' class. If the navigation page is active, it returns to the last other document. Otherwise it
    ''' activates the navigation page. Every key, Home included, ends in the base class's result.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean Implements IMainForm.ProcessCmdKey
        If keyData = System.Windows.Forms.Keys.Home Then
            Dim oForm As WeifenLuo.WinFormsUI.Docking.DockContent
            If Not Me.m_OldActivatedDoc Is Nothing Then
                If TypeOf m_OldActivatedDoc Is frmProductViewer Then
                    oForm = GetDockForm("frmProductList")
                    If Not oForm Is Nothing Then
                        oForm.Activate()
                    End If
                ElseIf TypeOf m_OldActivatedDoc Is frmProductList Then
                    Return MyBase.ProcessCmdKey(msg, keyData)
                ElseIf Me.m_NavigateForm.IsActivated Then
                    If Not Me.m_OldActivatedDoc Is Nothing Then
                        Me.m_OldActivatedDoc.Activate()
                    End If

                Else
                    Me.m_NavigateForm.Activate()
                End If
            Else
                Me.m_NavigateForm.Activate()
            End If
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' Removing only when bAddHandlers is set keeps a second call from detaching twice; FormClosed
    ''' relies on this.
    ''' </summary>
    Protected Sub OnRemoveAllHandlers()
        If Me.m_CallerInfo.bAddHandlers Then
            RemoveHandler g_App.UR.ExecuteFunc, AddressOf OnExecMenuItemFunc
            RemoveHandler Me.m_MainMenuCreator.ExecuteFunc, AddressOf Me.OnExecMenuItemFunc
            Me.m_CallerInfo.bAddHandlers = False
        End If
    End Sub
    ''' <summary>
    ''' Applies the dock theme with end-user docking disabled, sets the back colour from the outline
    ''' parameters (errors are swallowed), and builds the title. SqlServer user clients add the
    ''' profession prefix, plus a trial marker on testing versions.
    ''' </summary>
    Private Sub OnSetControlsConfig()
        Me.SuspendLayout()
        Me.DockMain.Theme = New DockMainTheme()
        Me.DockMain.AllowEndUserDocking = False
        Me.DockMain.AllowEndUserNestedDocking = False
        Try
            With g_App.IconManager
                Dim oImageBackColor As System.Drawing.Color = g_App.IconManager.ImageBackColor
                CFormOp.SetFormBackcolor(Me, g_App.CoreParameter.OutlineParams.窗口背景颜色)
                Dim iBarWidth As Int32 = 60
                If g_App.IconManager.MiddleImages.Count > 0 Then iBarWidth = g_App.IconManager.MiddleImages(0).Width
            End With
        Catch ex As Exception
        Finally
            ' ResumeLayout(False) postpones layout, and PerformLayout then runs a single pass.
            Me.ResumeLayout(False)
            Me.PerformLayout()
        End Try
        Me.Text = g_App.AgentInfo.VersionName
        If TVersionInfo.gDatabaseType = lbeDBEngine.SqlServer AndAlso TVersionInfo.gRunEnvironment = lbeRunEnvironment.UserClient Then
            Dim sTitleRightPrefix As String = g_App.ClientProfessionRecord.FormTitleRightPrefix
            If g_App.VersionInfo.TestingVersion Then
                Me.Text = g_App.AgentInfo.VersionName() & " " & sTitleRightPrefix & " (试用版)"
            Else
                Me.Text = g_App.AgentInfo.VersionName() & " " & sTitleRightPrefix

            End If
        End If
    End Sub

    ''' <summary>
    ''' Gives a child form the main window's back colour and font so docked pages match it.
    ''' </summary>
    Public Sub FormatFormProperties(ByVal oForm As Form) Implements IMainForm.FormatFormProperties
        Dim oBackColor As Color = Me.BackColor
        CFormOp.SetFormBackcolor(oForm, oBackColor)
        oForm.Font = Me.Font
    End Sub
    ''' <summary>
    ''' Closes every tracked child form before showing the new one, so only one CreateDockForm page
    ''' is tracked at a time. The form goes into m_OpenedFormList, not m_DockedFormList, so
    ''' GetDockForm and OpenExistedDockForm cannot find it.
    ''' </summary>
    Public Sub CreateDockForm(ByVal oDockableForm As WeifenLuo.WinFormsUI.Docking.DockContent) Implements IMainForm.CreateDockForm
        Me.CloassAllChildForm()
        Me.DockMain.DocumentStyle = WeifenLuo.WinFormsUI.Docking.DocumentStyle.DockingWindow
        Me.m_OpenedFormList.Add(oDockableForm)
        oDockableForm.AllowEndUserDocking = False
        If Me.DockMain.DocumentStyle = WeifenLuo.WinFormsUI.Docking.DocumentStyle.DockingMdi Then oDockableForm.MdiParent = Me
        Me.FormatFormProperties(oDockableForm)
        oDockableForm.Show(Me.DockMain, _
                           WeifenLuo.WinFormsUI.Docking.DockState.Document)
    End Sub

    ''' <summary>
    ''' Removes a closed form's entry, found by its upper-cased Name, and detaches this handler.
    ''' When the user closed it, the remaining form with the alphabetically first key is activated;
    ''' closes caused by code activate nothing.
    ''' </summary>
    Private Sub OnDockFormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        Dim oForm As WeifenLuo.WinFormsUI.Docking.DockContent = sender
        Dim oKey As String = UCase(oForm.Name)
        If Not oForm Is Nothing Then
            If Me.m_DockedFormList.ContainsKey(oKey) Then
                Me.m_DockedFormList.Remove(oKey)
                RemoveHandler oForm.FormClosed, AddressOf OnDockFormClosed
                oForm = Nothing
            End If
            If e.CloseReason = CloseReason.UserClosing Then
                If Me.m_DockedFormList.Count > 0 Then Me.m_DockedFormList.Values(0).Activate()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Registers the form under UCase(Name) and shows it as a document tab. A second form with the
    ''' same Name makes SortedList.Add throw ArgumentException, so callers first try
    ''' OpenExistedDockForm. OnDockFormClosed removes the entry when the form closes.
    ''' </summary>
    Private Sub DisplayDockFormEx(ByVal oDockableForm As WeifenLuo.WinFormsUI.Docking.DockContent) Implements IMainForm.DisplayDockFormEx
        Dim sKey As String = UCase(oDockableForm.Name)
        oDockableForm.AllowEndUserDocking = False
        AddHandler oDockableForm.FormClosed, AddressOf OnDockFormClosed
        Me.m_DockedFormList.Add(sKey, oDockableForm)
        Me.DockMain.DocumentStyle = WeifenLuo.WinFormsUI.Docking.DocumentStyle.DockingWindow
        If Me.DockMain.DocumentStyle = WeifenLuo.WinFormsUI.Docking.DocumentStyle.DockingMdi Then oDockableForm.MdiParent = Me
        Me.FormatFormProperties(oDockableForm)
        oDockableForm.Show(Me.DockMain, _
                           WeifenLuo.WinFormsUI.Docking.DockState.Document)
    End Sub

    ''' <summary>
    ''' Reuses a form registered by DisplayDockFormEx. This matches only when the form's Name equals
    ''' the string passed in, ignoring case; for example, "frmTableConvert" and a form named
    ''' "FRMTABLECONVERT" share the key "FRMTABLECONVERT". Returns False when nothing is registered,
    ''' so the caller creates the form.
    ''' </summary>
    Public Function OpenExistedDockForm(ByVal sDockFormClass As String) As Boolean Implements IMainForm.OpenExistedDockForm
        Dim sKey As String = UCase(sDockFormClass)
        If m_DockedFormList.ContainsKey(sKey) Then
            Dim oForm As WeifenLuo.WinFormsUI.Docking.DockContent
            oForm = Me.m_DockedFormList(sKey)
            oForm.Show()
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Closes the tracked forms, switches to SDI documents, then shows and activates each array
    ''' element in turn, so the last element ends up active. For an empty array GetUpperBound
    ''' returns -1 and the loop does not run.
    ''' </summary>
    Public Sub CreateDockForms(ByVal oDockableForm() As WeifenLuo.WinFormsUI.Docking.DockContent) Implements IMainForm.CreateDockForms
        Dim i As Integer
        Dim oForm As WeifenLuo.WinFormsUI.Docking.DockContent
        Me.CloassAllChildForm()
        Me.DockMain.DocumentStyle = WeifenLuo.WinFormsUI.Docking.DocumentStyle.DockingSdi
        For i = 0 To oDockableForm.GetUpperBound(0)
            oForm = oDockableForm(i)
            Me.m_OpenedFormList.Add(oForm)
            If Me.DockMain.DocumentStyle = WeifenLuo.WinFormsUI.Docking.DocumentStyle.DockingMdi Then oForm.MdiParent = Me

            Me.FormatFormProperties(oForm)
            oForm.Show(Me.DockMain, WeifenLuo.WinFormsUI.Docking.DockState.Document)
            oForm.Activate()
        Next
    End Sub

    ''' <summary>
    ''' Shrinks the dialog to at most 20 px less than the screen in each direction before showing it
    ''' modally; for example, a 1400x800 form on a 1366x768 screen becomes 1346x748. A Nothing
    ''' argument returns without doing anything.
    ''' </summary>
    Public Sub CallFormShowDialog(ByVal oForm As Form) Implements IMainForm.CallFormShowDialog
        If oForm Is Nothing Then Return
        Dim Width, Height As Int32
        Width = m_ScreenRC.Width - 20
        Height = m_ScreenRC.Height - 20
        If (oForm.Width > Width) Then
            oForm.Width = Width
        End If
        If (oForm.Height > Height) Then
            oForm.Height = Height
        End If
        oForm.ShowDialog()
        ' Set only after the dialog closes, so the next OnExecMenuItemFunc call runs
        ' ResetMenuExec.
        Me.m_CallingFormDialog = True
    End Sub

    Public Sub CloseChildForm(ByVal sFormName As String) Implements IMainForm.CloseChildForm
        ' Loops over a copy made by ToArray so entries can be removed during the loop. Names are
        ' compared exactly, case included, and every match is closed.
        For Each a_Form As Form In m_OpenedFormList.ToArray()
            If a_Form.Name = sFormName Then
                m_OpenedFormList.Remove(a_Form)
                a_Form.Close()
            End If
        Next
        ' The navigation page is hidden even if no form matched.
        If Not Me.m_NavigateForm Is Nothing Then Me.m_NavigateForm.Hide()
    End Sub
    Public Sub CloassAllChildForm() Implements IMainForm.CloassAllChildForm
        ' Closes forms from the last to the first, then clears the list. Forms registered only in
        ' m_DockedFormList are not affected.
        For i As Int32 = Me.m_OpenedFormList.Count - 1 To 0 Step -1
            Dim a_Form As Form = Me.m_OpenedFormList.Item(i)
            a_Form.Tag = "1"
            a_Form.Close()
        Next
        m_OpenedFormList.Clear()
    End Sub
    ''' <summary>
    ''' Creates and docks the navigation page on the first call; later calls make the same instance
    ''' visible again.
    ''' </summary>
    Public Sub DispalyNavigateForm() Implements IMainForm.DispalyNavigateForm
        If Me.m_NavigateForm Is Nothing Then
            Me.m_NavigateForm = New frmNavigate_Read()
            If Me.DockMain.DocumentStyle = WeifenLuo.WinFormsUI.Docking.DocumentStyle.DockingMdi Then Me.m_NavigateForm.MdiParent = Me
            Me.FormatFormProperties(Me.m_NavigateForm)
            Me.m_NavigateForm.Show(Me.DockMain, _
                                   WeifenLuo.WinFormsUI.Docking.DockState.Document)
        Else
            Me.m_NavigateForm.Visible = True
        End If
    End Sub
    ''' <summary>Shift handover: the navigation page becomes the new user's.</summary>
    Public Sub RefreshNavigateForm()
        If Not Me.m_NavigateForm Is Nothing Then Me.m_NavigateForm.RefreshForNewUser()
    End Sub
    Public Sub DisplaySqlLogViewForm() Implements IMainForm.DisplaySqlLogViewForm
        ' Any earlier viewer is closed and replaced, so the field holds at most one SQL log
        ' viewer.
        If Not Me.m_SqlLogViewForm Is Nothing Then
            Me.m_SqlLogViewForm.Close()
            Me.m_SqlLogViewForm = Nothing
        End If
        Me.m_SqlLogViewForm = New frmSqlLogViewer()
        Me.DockMain.DocumentStyle = WeifenLuo.WinFormsUI.Docking.DocumentStyle.DockingWindow
        If Me.DockMain.DocumentStyle = WeifenLuo.WinFormsUI.Docking.DocumentStyle.DockingMdi Then Me.m_SqlLogViewForm.MdiParent = Me
        Me.FormatFormProperties(Me.m_SqlLogViewForm)
        Me.m_SqlLogViewForm.Show(Me.DockMain, _
                                 WeifenLuo.WinFormsUI.Docking.DockState.Document)
    End Sub
    Public Sub DisplayHelpInfoEditor() Implements IMainForm.DisplayHelpInfoEditor
        ' A new, untracked editor is created on each call.
        Dim oHelpInfoEditor As New frmHelpInfoEditor()
        Me.DockMain.DocumentStyle = WeifenLuo.WinFormsUI.Docking.DocumentStyle.DockingWindow
        If Me.DockMain.DocumentStyle = WeifenLuo.WinFormsUI.Docking.DocumentStyle.DockingMdi Then oHelpInfoEditor.MdiParent = Me
        Me.FormatFormProperties(oHelpInfoEditor)
        oHelpInfoEditor.Show(Me.DockMain, _
                             WeifenLuo.WinFormsUI.Docking.DockState.Document)
    End Sub
    Public Sub ExecMenuItemFunc(ByVal e As lbDataAccessHelper.lbnUserRight.CFuncExecArgs) Implements IMainForm.ExecMenuItemFunc
        ' Hands execution to CFuncExecutor with this window as the host.
        CFuncExecutor.ExecMenuItemFunc(Me, e)
    End Sub
    Public ReadOnly Property MainForm() As System.Windows.Forms.Form Implements IMainForm.MainForm
        Get
            Return Me
        End Get
    End Property

    Public Sub ShowMe() Implements IMainForm.ShowMe
        Me.Show()
    End Sub

    ''' <summary>
    ''' Has an empty body; OnExecMenuItemFunc calls it after a modal dialog from CallFormShowDialog.
    ''' </summary>
    Public Sub ResetMenuExec() Implements IMainForm.ResetMenuExec

    End Sub

    ''' <summary>
    ''' Ignores clicks on menu items that are top-level or have sub-items, since those only open
    ''' their drop-downs. For other senders, a top-level function with a positive ID runs its
    ''' default sub-function. Normal and shortcut items with a positive ID run through
    ''' ExecMenuItemFunc. The last IDs are recorded in m_CallerInfo, and ToolStripMenuItem-type
    ''' functions do nothing.
    ''' </summary>
    Public Sub OnExecMenuItemFunc(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnUserRight.CFuncExecArgs) Implements IMainForm.OnExecMenuItemFunc
        Dim iFuncID As Int32 = e.Func.FuncID
        Dim KeyValue As String = e.Func.KeyValue
        If TypeOf sender Is ToolStripMenuItem Then
            If e.Func.FuncType = CFuncTypeList.TopMenuItem Then
                Return
            ElseIf CType(sender, ToolStripMenuItem).DropDownItems.Count > 0 Then
                Return
            End If
        End If
        Dim oFunc As lbDataAccessHelper.lbnUserRight.CFunc

        Select Case e.Func.FuncType
            Case CFuncTypeList.TopMenuItem
                If iFuncID > 0 Then
                    OnExecuteMenuDefaultFunc(e.Func, True)
                    Me.m_CallerInfo.OldTopMenuFuncID = iFuncID
                End If
            Case CFuncTypeList.NormalMenuItem, CFuncTypeList.ShortCutMenuItem
                ' When this item's parent is not the recorded top menu, the recorded top-menu ID
                ' is replaced by this item's own ID.
                If Not m_CallerInfo.OldTopMenuFuncID = e.Func.ParentID Then
                    oFunc = g_App.UR.Funcs.Item(e.Func.ParentID)
                    m_CallerInfo.OldTopMenuFuncID = iFuncID
                End If
                If iFuncID > 0 Then
                    Me.ExecMenuItemFunc(e)
                    Me.m_CallerInfo.OldRightMenuFuncID = iFuncID
                End If
                ' Clears the dialog flag set by CallFormShowDialog and calls ResetMenuExec once.
                If Me.m_CallingFormDialog Then
                    Me.m_CallingFormDialog = False
                    Me.ResetMenuExec()
                End If
            Case CFuncTypeList.ToolStripMenuItem

        End Select

    End Sub

    ''' <summary>
    ''' Collects the top function's normal-menu sub-functions that the current user's function
    ''' dictionary permits, and executes the collection's default function when bExecDefaultItem is
    ''' set and a default exists.
    ''' </summary>
    Protected Sub OnExecuteMenuDefaultFunc(ByVal oTopMenuFunc As lbDataAccessHelper.lbnUserRight.CFunc, ByVal bExecDefaultItem As Boolean)
        Dim oFuncID As Int32 = oTopMenuFunc.FuncID
        Dim oArgs As New lbDataAccessHelper.lbnUserRight.CGetSubFuncsArgs(oTopMenuFunc.FuncID, True, _
                    CFuncTypeList.NormalMenuItem, g_App.CurrentUser.GetFuncDict)
        Dim FuncCollection As lbDataAccessHelper.lbnUserRight.CFuncCollection = g_App.UR.Funcs.GetSubFuncs(oArgs)
        With g_App.IconManager
            Dim oFunc As lbDataAccessHelper.lbnUserRight.CFunc
            If bExecDefaultItem Then
                oFunc = FuncCollection.GetDefaultFunc()
                If Not oFunc Is Nothing Then oFunc.Execute(Me, lbDataAccessHelper.lbnUserRight.lbeExecMethod.Normal)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Runs after closing is confirmed: notifies the application, detaches menu handlers, closes
    ''' tracked child forms, calls the card-reader API's SafeExit, disconnects the database only if
    ''' it is open, and closes the login form when one was assigned.
    ''' </summary>
    Private Sub frmMainExtend_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        g_App.OnExitApplication()
        Me.OnRemoveAllHandlers()
        Me.CloassAllChildForm()
        ICCard.Mwrf32API.SafeExit()
        If g_App.DB IsNot Nothing AndAlso g_App.DB.IsOpen Then g_App.DB.Disconnect()
        If Not frmLogin Is Nothing Then
            frmLogin.Close()
        End If
    End Sub

    Public Function GetOpenFileDialog() As System.Windows.Forms.OpenFileDialog Implements IMainForm.GetOpenFileDialog
        ' Returns the designer's dialog instances so callers reuse one dialog each.
        Return Me.OpenFileDialog1
    End Function

    Public Function GetSaveAsDialog() As System.Windows.Forms.SaveFileDialog Implements IMainForm.GetSaveAsDialog
        Return Me.SaveFileDialog1
    End Function


    ''' <summary>
    ''' The tag makes FormClosing skip every confirmation and logout prompt.
    ''' </summary>
    Public Sub ExitApp() Implements IMainForm.ExitApp
        Me.Tag = "ExitApp"
        Me.Close()
    End Sub

    Public Function GetPeriodSelected() As VIPCardLibrary.Sys.CPerioTbl.CPerioRecord Implements IMainForm.GetPeriodSelected
        ' Always returns Nothing.
        Return Nothing
    End Function

    ''' <summary>
    ''' Created and docked once; later calls make it visible again. Load relies on the field being
    ''' set when it checks IsListening.
    ''' </summary>
    Public Sub DisplayActiveUserList() Implements IMainForm.DisplayActiveUserList
        If Me.m_frmActiveUserList Is Nothing Then
            Me.m_frmActiveUserList = New frmActiveUserList
            If Me.DockMain.DocumentStyle = WeifenLuo.WinFormsUI.Docking.DocumentStyle.DockingMdi Then Me.m_frmActiveUserList.MdiParent = Me
            Me.FormatFormProperties(Me.m_frmActiveUserList)
            Me.m_frmActiveUserList.Show(Me.DockMain, _
                                   WeifenLuo.WinFormsUI.Docking.DockState.Document)
        Else
            Me.m_frmActiveUserList.Visible = True
        End If
    End Sub
    Private Sub DisplayAutoTaskViewer()
        Dim oViewer As New frmAutoTaskViewer
        ' Goes through DisplayDockFormEx, so the viewer is registered by Name; Load calls this
        ' only for user-client servers.
        Me.DisplayDockFormEx(oViewer)
    End Sub

    ''' <summary>
    ''' Fires every 10 s when Load enabled the timer. A Firebird server calls AutoMakeBackup only
    ''' while the backup setup's AutoRunFlag is positive. User-client clients and servers call
    ''' AutoShutDownConntion(300) on the database on every tick.
    ''' </summary>
    Private Sub tmrAutoTask_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrAutoTask.Tick
        If TVersionInfo.gDatabaseType = lbeDBEngine.Firebird AndAlso TVersionInfo.gSoftwareType = lbeSoftwareType.Server Then
            If g_App.ObjectManager.BackupSetupRecord.AutoRunFlag > 0 Then
                g_App.AutoTask.AutoMakeBackup()
            End If
        ElseIf TVersionInfo.gRunEnvironment = lbeRunEnvironment.UserClient AndAlso TVersionInfo.gSoftwareType = lbeSoftwareType.CLient Then
            g_App.DB.AutoShutDownConntion(300)
        ElseIf TVersionInfo.gRunEnvironment = lbeRunEnvironment.UserClient AndAlso TVersionInfo.gSoftwareType = lbeSoftwareType.Server Then
            g_App.DB.AutoShutDownConntion(300)
        End If
    End Sub

    ''' <summary>
    ''' The progress bar and task button are visible only when a user client must use the cache
    ''' database. The worker is set to report progress and accept cancellation, then started if it
    ''' is idle. Errors here are skipped.
    ''' </summary>
    Private Sub OnStartBackgroupWorker()
        On Error Resume Next
        Dim bMustUseCache As Boolean = False
        If TVersionInfo.gRunEnvironment = lbeRunEnvironment.UserClient Then
            bMustUseCache = g_App.RegistryInfo.MustUseCacheDB
        End If
        Me.pbBKThread.Visible = bMustUseCache
        Me.btnBKFuncs.Visible = bMustUseCache
        Me.btnBKFuncs.Image = g_App.IconManager.SmallImages.TaskImage
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        If Not Me.BackgroundWorker1.IsBusy Then
            Me.BackgroundWorker1.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' Starts a synchronisation run only when the worker is idle and a cache application exists;
    ''' otherwise the call does nothing.
    ''' </summary>
    Public Sub SynchronizeFromServer() Implements IMainForm.SynchronizeFromServer
        If Not Me.BackgroundWorker1.IsBusy Then
            If g_App.HasCacheApp Then
                Me.BackgroundWorker1.WorkerReportsProgress = True
                Me.BackgroundWorker1.WorkerSupportsCancellation = True
                Me.BackgroundWorker1.RunWorkerAsync()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on a worker thread. The first run performs post-logon work. Later steps run only when
    ''' the cache database is connected: progress events are forwarded during Synchronize and always
    ''' unsubscribed in Finally. A failure is written to the file log instead of being raised, so
    ''' completion handling runs as usual.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        If Me.m_FirstRun Then
            g_App.OnAfterUserLogon()
            Me.m_FirstRun = False
        End If
        If g_App.HasCacheApp Then
            If g_App.CacheApp.DB.IsConnected Then

                Dim oProgressUserState As VIPCardForms.NBasicForms.CProgressUserState = Nothing
                AddHandler g_App.CacheApp.TableCacheManager.SynchronizeEvent, AddressOf OnSynchronizeEvent
                Try
                    g_App.CacheApp.TableCacheManager.MustCacheGroup.Synchronize()
                Catch ex As Exception
                    g_App.FileLog.AddLog(ex.Message)
                Finally
                    RemoveHandler g_App.CacheApp.TableCacheManager.SynchronizeEvent, AddressOf OnSynchronizeEvent
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Called on the worker thread. A positive Maximum starts a pass and sets the range to
    ''' 0..Maximum; any other event reports Index with the table name. ReportProgress moves the
    ''' update to the UI thread. For example, Maximum 12 gives a range of 0..12, and a later Index 5
    ''' moves the bar to 5.
    ''' </summary>
    Private Sub OnSynchronizeEvent(ByVal Sender As Object, ByVal e As VIPCardLibrary.Cache.CSyncProgressArgs)
        Dim oProgressUserState As VIPCardForms.NBasicForms.CProgressUserState = Nothing
        If e.Maximum > 0 Then
            oProgressUserState = New VIPCardForms.NBasicForms.CProgressUserState(Me.BackgroundWorker1, NBasicForms.lbeUserCmdType.SetProgressMaxMin)
            oProgressUserState.PBMaxValue = e.Maximum
            oProgressUserState.PBMinValue = 0
            oProgressUserState.PBValue = 0
        Else
            oProgressUserState = New VIPCardForms.NBasicForms.CProgressUserState(Me.BackgroundWorker1, NBasicForms.lbeUserCmdType.SetProgressValue)
            oProgressUserState.PBValue = e.Index
            oProgressUserState.UserStatus = e.TableName
        End If
        Me.BackgroundWorker1.ReportProgress(e.Index, oProgressUserState)
    End Sub
    ''' <summary>
    ''' Runs on the UI thread. Any exception is swallowed, so for example a value outside
    ''' Minimum..Maximum, which makes the progress bar throw, leaves the bar unchanged.
    ''' </summary>
    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        Try
            With CType(e.UserState, VIPCardForms.NBasicForms.CProgressUserState)
                Select Case .UserCmdType
                    Case VIPCardForms.NBasicForms.lbeUserCmdType.SetProgressMaxMin
                        Me.pbBKThread.Minimum = .PBMinValue
                        Me.pbBKThread.Maximum = .PBMaxValue
                        Me.pbBKThread.Value = Me.pbBKThread.Minimum
                    Case VIPCardForms.NBasicForms.lbeUserCmdType.SetProgressValue
                        Me.pbBKThread.Value = .PBValue
                    Case VIPCardForms.NBasicForms.lbeUserCmdType.ProgressComplete
                        Me.pbBKThread.Value = Me.pbBKThread.Maximum
                End Select
            End With
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Fills the bar and refreshes the navigation page after every run, whether or not
    ''' synchronisation took place. Errors are skipped.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        On Error Resume Next
        Me.pbBKThread.Value = Me.pbBKThread.Maximum
        If Not Me.m_NavigateForm Is Nothing Then
            Me.m_NavigateForm.RefreshMe()
        End If
    End Sub

    Private Sub BKSystemLogViewer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BKSystemLogViewer.Click
        g_App.FileLog.DisplayLogDialog(Me)
    End Sub

    Private Sub BKSyncData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BKSyncData.Click

        ' RunWorkerAsync throws InvalidOperationException while the worker is busy, so a click
        ' during a run is ignored.
        If Not Me.BackgroundWorker1.IsBusy Then
            Me.BackgroundWorker1.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' Requires a cache application, an idle worker, a connected cache database and a Yes answer.
    ''' It then clears the cached tables and starts a fresh synchronisation. The completion message
    ''' appears while that run is still in progress.
    ''' </summary>
    Private Sub BKClearCache_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BKClearCache.Click
        If g_App.HasCacheApp AndAlso Not Me.BackgroundWorker1.IsBusy Then
            If g_App.CacheApp.DB.IsConnected Then
                If MsgBox("要清空缓存数据吗", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, g_App.MsgBoxTitle) = MsgBoxResult.Yes Then
                    g_App.CacheApp.TableCacheManager.MustCacheGroup.ClearCache()
                    Me.BackgroundWorker1.RunWorkerAsync()
                    MsgBox("清空缓存完成！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                End If
            End If
        End If
    End Sub

    Private Sub btnBKFuncs_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBKFuncs.ButtonClick
        If Not Me.BackgroundWorker1.IsBusy Then
            Me.BackgroundWorker1.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' Ctrl+F12 opens the SQL log viewer, Ctrl+F11 the system control page and Ctrl+F10 the table
    ''' conversion page, each only after the password dialog returns OK.
    ''' </summary>
    Private Sub frmMainExtend_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Control AndAlso e.KeyCode = Keys.F12 Then
            Dim frmPwdValid As New VIPCardLibrary.frmCommPwdValid("<ADMIN_PASSWORD>")
            If frmPwdValid.ShowDialog() = Windows.Forms.DialogResult.OK Then
                g_App.MainForm.DisplaySqlLogViewForm()
            End If
        ElseIf e.Control AndAlso e.KeyCode = Keys.F11 Then
            Dim frmPwdValid As New VIPCardLibrary.frmCommPwdValid("<ADMIN_PASSWORD>")
            If frmPwdValid.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim oFrmTableConvert As frmMainExtend = g_App.MainForm
                ' Checking for an existing page first avoids the duplicate-key exception in
                ' DisplayDockFormEx and brings back the page that is already open.
                If Not oFrmTableConvert.OpenExistedDockForm("frmSysControlDock") Then
                    Dim oTableConvertViewer As New frmSysControlDock()
                    oFrmTableConvert.DisplayDockFormEx(oTableConvertViewer)
                End If
            End If
        ElseIf e.Control AndAlso e.KeyCode = Keys.F10 Then
            Dim frmPwdValid As New VIPCardLibrary.frmCommPwdValid("<ADMIN_PASSWORD>")
            If frmPwdValid.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If Not Me.OpenExistedDockForm("frmTableConvert") Then
                    Dim oTableConvertViewer As New frmTableConvert()
                    Me.DisplayDockFormEx(oTableConvertViewer)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores the new active document unless it is the navigation page; a Nothing document is
    ''' stored too. Nothing is recorded until the navigation page exists.
    ''' </summary>
    Private Sub DockMain_ActiveContentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DockMain.ActiveContentChanged
        If Not Me.m_NavigateForm Is Nothing Then
            If Not DockMain.ActiveDocument Is Me.m_NavigateForm Then
                Me.m_OldActivatedDoc = DockMain.ActiveDocument
            End If

        End If

    End Sub



    ''' <summary>
    ''' Uses the same upper-cased keys as OpenExistedDockForm, so it finds only forms shown through
    ''' DisplayDockFormEx; otherwise it returns Nothing.
    ''' </summary>
    Public Function GetDockForm(ByVal sDockFormClass As String) As WeifenLuo.WinFormsUI.Docking.DockContent Implements IMainForm.GetDockForm
        Dim sKey As String = UCase(sDockFormClass)
        If Me.m_DockedFormList.ContainsKey(sKey) Then
            Return Me.m_DockedFormList(sKey)
        Else
            Return Nothing
        End If
    End Function
    Public Function BackgroupIsBusy() As Boolean Implements IMainForm.BackgroupIsBusy
        Return Me.BackgroundWorker1.IsBusy
    End Function

    ''' <summary>
    ''' Dispatches toolbar buttons by KeyValue. The shift-exchange and summary-report dialogs are
    ''' shown modally and disposed afterwards, since ShowDialog does not dispose them. The report
    ''' also requires the "rptSummaryReport" right. Exit goes through the normal FormClosing prompt.
    ''' Unknown keys do nothing.
    ''' </summary>
    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnUserRight.CFuncExecArgs) Handles CtlToolBar1.ExecuteFunc
        Dim sKeyValue As String = e.Func.KeyValue
        Select Case sKeyValue
            Case "hpGoHome"
                If Not Me.m_NavigateForm Is Nothing Then Me.m_NavigateForm.Activate()
            Case "hpExchageShift"
                Dim frm As New frmExchangeShift
                Me.CallFormShowDialog(frm)
                frm.Dispose()
            Case "hpHelp"
                Dim frm As New frmHelpInfoViewer
                frm.Show()
            Case "hpExit"
                Me.Close()
            Case "hpSummaryReport"
                If g_App.UR.CheckUserRight("rptSummaryReport") Then
                    Dim frm As New frmSummaryReport
                    Me.CallFormShowDialog(frm)
                    frm.Dispose()
                Else
                    MsgBox("此功能未授权！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Title control created once by pInitControls and placed by the Resize handler.
    ''' </summary>
    Dim m_AgentControl As Control = Nothing

    ''' <summary>
    ''' Stretches the title control from the left edge to 10 px short of the toolbar items, at a
    ''' fixed height of 61 px. For example, a 1280 px client width with 400 px of items gives a
    ''' width of 870. Errors are skipped.
    ''' </summary>
    Private Sub frmMainExtend_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        On Error Resume Next
        Dim wSectionWidth As Int32 = CtlToolBar1.GetItemsWidth() + 10
        If Not m_AgentControl Is Nothing Then
            m_AgentControl.SetBounds(0, Me.CtlToolBar1.Top, Me.ClientSize.Width - wSectionWidth, 61)
        End If
    End Sub

End Class
