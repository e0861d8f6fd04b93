Imports System.Linq
Imports VIPCardLibrary
Imports lbDataAccessHelper.lbnUtilities.Security

''' <summary>
''' VIPCardForms.exe's own start: mdlStart.Main (build flags, login window as the application's form)
''' on a fresh database; behind the dongle check, what OK does after it: Logon, the main window with
''' the menu of Menus\FuncList.mnu, and the main window's exit closing the login window (ending Main).
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub Main_LogonOpensMainWindowWithItsMenu_ExitEndsTheProgram()
        Dim bWrong As Boolean = True, bLogon As Boolean, nMenus As Integer, bShown As Boolean
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = RunMain(
                Sub(oLogin, oApp)
                    oLogin.Controls.Find("txtUserKey", True)(0).Text = "admin"
                    oLogin.Controls.Find("txtPassword", True)(0).Text = "wrong"
                    bWrong = oLogin.Logon(lbeUserType.eFreeVisitor)
                    oLogin.Controls.Find("txtPassword", True)(0).Text = "admin"
                    bLogon = oLogin.Logon(lbeUserType.eFreeVisitor)
                    Dim oMain As VIPCardForms.frmMainExtend = ShowMain(oLogin, oApp)
                    bShown = oMain.Visible
                    nMenus = CType(oMain.Controls.Find("MenuStrip", True)(0), MenuStrip).Items.Count
                    oMain.ExitApp()
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
            Assert.False(bWrong)
            Assert.Equal({"密码错误！"}, oAnswerer.Texts)
        End Using
        Assert.True(bLogon)
        Assert.True(bShown)
        Assert.True(nMenus > 5, CStr(nMenus))
        Assert.Equal(lbeSupportMode.SingleClient, TVersionInfo.gSupportMode)
        Assert.Empty(Application.OpenForms.OfType(Of VIPCardForms.frmLoginSingle)())
    End Sub

    ''' <summary>Each menu key run from the logged-on main window as a menu click runs it; dialogs and message boxes answered.</summary>
    <Fact>
    Public Sub MenuKeysOpenTheirWindows()
        Dim sKeys As String() = {"NavViewer", "NavSqlLogViewer", "opQuickConsume", "opMemberStoreVal", "opMemberConsume", "opPosConsume", "opStoreCount", "opCountConsume", "opQuickAddScore", "opQuickSubScore", "opQuickSubValue", "opMemberRejected", "opScoreExchangeGift", "opScoreExchangeStoredVal", "opScoreExchangeMoney", "opStoredValExchangeMoney", "memInvestStoreMoney", "memInvestClosing", "urUserList", "urUserGroupList", "urShopManage", "urViewUserAndShop", "urExchangeShift", "urFirstNavNotice", "urChangePwd", "ssScoreDicount", "memAddMember", "memMemberInfo", "memMemberData", "memMemberList", "memMemberGrade", "memChangePwd", "memInvestRule", "mgUpgrade", "memBirthdayNotify", "memGetAllLowerMembers", "mbrMemberFiles", "opMemberFiles", "pdProductList", "pdSetList", "pdCategory", "pdUnit", "pdProductParamList", "GiftCategoryList", "GiftList", "VendorList", "InvPurchase", "purchAddNew", "purchRejected", "InvAdjust", "InvInventory", "InvCheckOut", "PurchOrderEnq", "PurchAdjustOrderEnq", "wmWorkerList", "wmWKType", "wkWkType", "wmMentionSetup", "MsgTemplate", "MsgSendMsg", "MsgSetting", "txProductWarning", "txBirthdayNotify", "sysControl", "sysControl2", "sysTableManage", "sysSqlRunner", "sysIniTableManage", "InnerProgramTaskList", "InnerViewPartition", "InnerTaskType", "InnerSysFileLog", "smRecycle", "smBackupSetup", "smOrderManage", "pdPeriodList", "smClearData", "smHelpInfoEditor", "smIDGenerator", "smTemplateFileList", "smUserLoginHistory"}
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK), oCloser As New Timer With {.Interval = 400}
            AddHandler oCloser.Tick, Sub()
                                         For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal AndAlso x.Visible AndAlso x.GetType().Name <> "MessageBoxForm").ToArray()
                                             f.Close()
                                         Next
                                     End Sub
            oCloser.Start()
            Dim oError As Exception = RunMain(
                Sub(oLogin, oApp)
                    oLogin.Controls.Find("txtUserKey", True)(0).Text = "admin"
                    oLogin.Controls.Find("txtPassword", True)(0).Text = "admin"
                    oLogin.Logon(lbeUserType.eFreeVisitor)
                    Dim oMain As VIPCardForms.frmMainExtend = ShowMain(oLogin, oApp)
                    For Each k As String In sKeys
                        Try
                            oApp.UR.Funcs.Find(k).Execute(oMain, lbDataAccessHelper.lbnUserRight.lbeExecMethod.Normal)
                            Application.DoEvents()
                        Catch ex As Exception
                            Throw New Exception(k, ex)
                        End Try
                        For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x IsNot oMain AndAlso x IsNot oLogin).ToArray()
                            f.Close()
                        Next
                    Next
                    oMain.ExitApp()
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        End Using
    End Sub

    ''' <summary>As OK_Click goes on after a successful Logon.</summary>
    Friend Shared Function ShowMain(ByVal oLogin As VIPCardForms.frmLoginSingle, ByVal oApp As TVIPCardApplication) As VIPCardForms.frmMainExtend
        oLogin.Hide()
        Dim oMain As New VIPCardForms.frmMainExtend
        oApp.MainForm = oMain
        oMain.frmLogin = oLogin
        oApp.MainForm.ShowMe()
        ' As a user would, the job starts once the main window's post-logon work (on the shared connection) is done.
        Dim dEnd As Date = Now.AddSeconds(30)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop While oMain.BackgroupIsBusy() AndAlso Now < dEnd
        Application.DoEvents()
        Return oMain
    End Function

    ''' <summary>Runs mdlStart.Main on a fresh database, doing oOnLogin on the login window once shown; returns the exception met.</summary>
    Friend Shared Function RunMain(ByVal oOnLogin As Action(Of VIPCardForms.frmLoginSingle, TVIPCardApplication)) As Exception
        Dim oAsm As Reflection.Assembly = GetType(VIPCardForms.frmLoginSingle).Assembly
        Dim fApp As Reflection.FieldInfo = oAsm.GetType("VIPCardForms.mdlMain").GetField("g_App")
        Dim sDB As String = TestDB.CreateFreshDB()
        ' The program reads its files from its folder, here the runner's: the shipped ServerInfo.ini on the fresh database, and the menu file.
        Dim sIni As String = IO.Path.Combine(StartupDir(), "ServerInfo.ini"), sMenus As String = IO.Path.Combine(StartupDir(), "Menus")
        Dim sSetting As String = IO.Path.Combine(StartupDir(), "MySetting.ini"), bSetting As Boolean = IO.File.Exists(sSetting)
        IO.File.WriteAllText(sIni, IO.File.ReadAllText(TestDB.SourceFile("ServerInfo.ini")).Replace("DB\VIPCARDCLIENTDB.FDB", sDB))
        IO.Directory.CreateDirectory(sMenus)
        IO.File.Copy(TestDB.SourceFile("Menus", "FuncList.mnu"), IO.Path.Combine(sMenus, "FuncList.mnu"), True)
        Dim oError As Exception = Nothing
        fApp.SetValue(Nothing, Nothing)
        ' A window that an earlier test left open (closed but never disposed) must not be taken for this test's.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            f.Dispose()
        Next
        Try
            Using oTimer As New Timer With {.Interval = 300}
                AddHandler oTimer.Tick,
                    Sub()
                        oTimer.Stop()
                        Dim oLogin As VIPCardForms.frmLoginSingle = Application.OpenForms.OfType(Of VIPCardForms.frmLoginSingle)().First()
                        Try
                            oOnLogin(oLogin, CType(fApp.GetValue(Nothing), TVIPCardApplication))
                        Catch ex As Exception
                            oError = ex
                            For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                If TypeOf f Is VIPCardForms.frmMainExtend Then f.Tag = "ExitApp" ' no logout dialog on the way out
                                If f IsNot oLogin Then f.Close()
                            Next
                            oLogin.Close()
                        End Try
                    End Sub
                Dim hError As Threading.ThreadExceptionEventHandler = Sub(o, e) oError = e.Exception
                AddHandler Application.ThreadException, hError
                oTimer.Start()
                oAsm.GetType("VIPCardForms.mdlStart").GetMethod("Main").Invoke(Nothing, Nothing)
                RemoveHandler Application.ThreadException, hError
            End Using
            Return oError
        Finally
            Dim oApp As TVIPCardApplication = CType(fApp.GetValue(Nothing), TVIPCardApplication)
            If oApp IsNot Nothing AndAlso oApp.DB IsNot Nothing Then oApp.DB.Close()
            fApp.SetValue(Nothing, Nothing)
            TestDB.DropDB(sDB)
            IO.File.Delete(sIni)
            IO.Directory.Delete(sMenus, True)
            If Not bSetting Then IO.File.Delete(sSetting)
        End Try
    End Function
End Class
