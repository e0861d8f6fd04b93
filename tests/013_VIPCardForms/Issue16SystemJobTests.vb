Imports System.Linq
Imports VIPCardLibrary
Imports lbDataAccessHelper.lbnUserRight
Imports lbDrawEngine
Imports lbDrawEngine.dorteVel.Shapes
Imports lbDataAccessHelper.lbnUtilities.Security

''' <summary>
''' Issue 16: the system, user and data jobs and the start screens, each run from the logged-on main
''' window as the menu runs it (StartTests.RunMain / ShowMain), message boxes answered OK.
''' </summary>
Public Class Issue16SystemJobTests
    ''' <summary>Logs admin on, shows the main window, runs oJob on it, exits; returns the error met.</summary>
    Private Shared Function RunJob(ByVal oJob As Action(Of TVIPCardApplication, VIPCardForms.frmMainExtend)) As Exception
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
        Return StartTests.RunMain(
            Sub(oLogin, oApp)
                ' A settings file left in the runner's folder must not hide the first-use notice.
                oApp.FileManager.Ini.WriteValue("FirstNavNotice", "NotAppear", "False")
                oLogin.Controls.Find("txtUserKey", True)(0).Text = "admin"
                oLogin.Controls.Find("txtPassword", True)(0).Text = "admin"
                oLogin.Logon(lbeUserType.eFreeVisitor)
                Dim oMain As VIPCardForms.frmMainExtend = StartTests.ShowMain(oLogin, oApp)
                Try
                    oJob(oApp, oMain)
                Finally
                    oMain.ExitApp()
                End Try
            End Sub)
        End Using
    End Function

    Private Shared Sub RunKey(ByVal oApp As TVIPCardApplication, ByVal oMain As Form, ByVal sKey As String)
        oApp.UR.Funcs.Find(sKey).Execute(oMain, lbeExecMethod.Normal)
        Application.DoEvents()
    End Sub

    Private Shared Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault()
    End Function

    Private Shared Function Page(ByVal oForm As Control, ByVal sCtl As String) As RptPage
        Return CType(oForm.Controls.Find(sCtl, True)(0), NetPageCtl).ActivePage
    End Function

    ''' <summary>
    ''' The start screens show what the shipped database and help file hold: the navigation page
    ''' (its 会员列表 button opens the member list), the first-use step with its 以后不再出现 kept in
    ''' MySetting.ini, and the help page of smHelpInfo.
    ''' </summary>
    <Fact>
    Public Sub StartScreens_ShowTheShippedNavigationPageFirstUseStepAndHelpPage()
        Dim sNavButtons As String = "", bListOpened As Boolean, nSteps As Integer, sStep As String = "", sNotAppear As String = "", sHelp As String = ""
        Dim oError As Exception = RunJob(
            Sub(oApp, oMain)
                Dim oNav As VIPCardForms.frmNavigate_Read = OpenForm(Of VIPCardForms.frmNavigate_Read)()
                WaitFor(Function() Page(oNav, "UmlEditor").ShapeList.Count > 0, 20)
                Dim oShapes As RptShapeList = Page(oNav, "UmlEditor").ShapeList
                sNavButtons = String.Join(",", Enumerable.Range(0, oShapes.Count).Select(Function(i) oShapes(i)).OfType(Of RptImageButton)().Select(Function(b) b.Name & If(b.Enabled, "", "-")))
                Dim oList As RptShapeBase = Enumerable.Range(0, oShapes.Count).Select(Function(i) oShapes(i)).First(Function(s) s.Name = "104")
                oNav.GetType().GetMethod("UmlEditor_ClickShape", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(oNav, {Nothing, oList})
                Application.DoEvents()
                bListOpened = oMain.GetDockForm("frmMemberList") IsNot Nothing

                Dim oNotice As VIPCardForms.frmFirstNavNotice = OpenForm(Of VIPCardForms.frmFirstNavNotice)()
                nSteps = Page(oNotice, "UmlAllNavigates").ShapeList.Count
                sStep = String.Join("|", Enumerable.Range(0, Page(oNotice, "UmlEditor").ShapeList.Count).Select(Function(i) Page(oNotice, "UmlEditor").ShapeList(i).Text))
                CType(oNotice.Controls.Find("chkNotAppear", True)(0), CheckBox).Checked = True
                oNotice.Close()
                sNotAppear = oApp.FileManager.Ini.ReadValue("FirstNavNotice", "NotAppear")

                ' The help file ships beside the program (here the runner).
                IO.Directory.CreateDirectory(IO.Path.Combine(StartupDir(), "Help"))
                IO.File.Copy(TestDB.SourceFile("Help", "Help.uml"), IO.Path.Combine(StartupDir(), "Help", "Help.uml"), True)
                RunKey(oApp, oMain, "smHelpInfo")
                Dim oHelp As VIPCardForms.frmHelpInfoViewer = OpenForm(Of VIPCardForms.frmHelpInfoViewer)()
                Dim oHelpPage As RptPage = CType(oHelp.Controls.Find("NetPagesCtl1", True)(0), NetPagesCtl).NetPageCtl.ActivePage
                sHelp = oHelpPage.Name & ":" & oHelpPage.ShapeList.Count
                oHelp.Close()
                IO.Directory.Delete(IO.Path.Combine(StartupDir(), "Help"), True)
            End Sub)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal("101,104,901", sNavButtons)
        Assert.True(bListOpened)
        Assert.Equal(1, nSteps)
        Assert.Contains("会员登记", sStep)
        Assert.Equal("True", sNotAppear)
        Assert.Equal("smHelpInfo:1", sHelp)
    End Sub
End Class
