Imports VIPCardLibrary
Imports VIPCardLibrary.Sys
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' Shift handover (交接班): the next operator logs on with number and password in place of the
''' current one; the open documents close and the logon is recorded in the logon history.
''' </summary>
Public Class frmExchangeShift

    Private Sub frmExchangeShift_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblCurUser.Text = "当前操作员：" & g_App.CurrentUser.WorkerNo & " " & g_App.CurrentUser.Name & "   店面：" & g_App.OpShop.ShopName
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Trim(txtUserKey.Text) = "" Then
            MsgBox("请输入接班人工号！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            txtUserKey.Focus()
            Return
        End If
        If Not g_App.Logon(g_App.RegisterID, txtUserKey.Text, txtPassword.Text) Then
            MsgBox(g_App.Errors.LastError.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            txtPassword.Focus()
            Return
        End If
        Dim oHistory As New CLoginHistoryTbl(g_App)
        Dim r As TRecordBase = oHistory.NewRecord(lbeRecordState.rsAdded)
        r.FieldValue("RegisterID") = g_App.RegisterID
        r.FieldValue("UserID") = g_App.CurrentUser.UserID
        r.FieldValue("ShopID") = g_App.OpShopID
        r.FieldValue("ComputerName") = PCInfo.GetHostHame()
        r.FieldValue("LoginDate") = Now
        r.FieldValue("Modify_Date") = Now
        r.Submit()
        g_App.MainForm.CloassAllChildForm()
        Dim oMain As frmMainExtend = TryCast(g_App.MainForm, frmMainExtend)
        If oMain IsNot Nothing Then
            oMain.lblUser.Text = "帐号：" & g_App.RegistryInfo.RegAccountID & ",工号：" & g_App.CurrentUser.WorkerNo & ", 姓名: " & g_App.CurrentUser.Name _
                            & "，店面：" & g_App.OpShop.ShopName & "  "
            ' The menu, the tool bar and the navigation page become the new user's (Logon set the rights they are filtered by).
            For i As Integer = oMain.MenuStrip.Items.Count - 1 To 0 Step -1
                If TypeOf oMain.MenuStrip.Items(i).Tag Is lbDataAccessHelper.lbnUserRight.CFunc Then oMain.MenuStrip.Items.RemoveAt(i)
            Next
            oMain.MainMenuCreator.AddMenus(g_App.UR.Funcs, New CMainMenuCreatorArgs(lbeMainMenuCreateOption.ExcludeShortCut))
            oMain.CtlToolBar1.ToolStripCtl.Items.Clear()
            TCommonOperation.gFillCtlToolBar("mnuHomePage", oMain.CtlToolBar1, True)
            oMain.RefreshNavigateForm()
        End If
        MsgBox("交接班完成，当前操作员：" & g_App.CurrentUser.Name, MsgBoxStyle.Information, g_App.MsgBoxTitle)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
