' Runs a login dialog. It picks a user type from a hardware key check, or in testing builds from a
' fixed credential pair, then registers and connects before logging on. On load it initialises the
' application, reads the database path and restores the last user key through a form-setting
' helper. On close it stores those values again unless the fixed pair was typed. A successful OK
' creates the main form, passes it this form and hides this one instead of closing it, so the
' closing handler runs only when this form is finally closed.
Imports VIPCardLibrary
Imports lbDataAccessHelper

Public Class frmLoginSingle
    Private m_FormSetting As TFormSetting

    ''' <summary>
    ''' Returns True only when a register ID is found, the server connects and the chosen user-type
    ''' branch succeeds. Every other outcome closes the database before returning.
    ''' </summary>
    Public Function Logon(ByVal eUserType As lbDataAccessHelper.lbnUtilities.Security.lbeUserType) As Boolean
        Dim success As Boolean
        Dim regID As Integer
        Dim regAccountNo As String
        Dim _Connected As Boolean
        Dim dlg As frmAgentFuncs

        success = False
        g_App.Errors.Clear()

        regAccountNo = g_App.AgentInfo.RegAccountNo
        ' A negative ID means registration failed. Errors were cleared just above, so any message
        ' shown comes from this attempt.
        regID = g_App.RequestRegisterID("", regAccountNo)
        If (regID > -1) Then
            _Connected = ConnectToServer("")
            If (_Connected) Then
                Select Case eUserType
                    Case lbDataAccessHelper.lbnUtilities.Security.lbeUserType.eRegisteredCustomer
                        success = True
                        g_App.LogonWithRegister(regID)

                    ' Opens the agent functions dialog but still returns False, so the caller does
                    ' not open the main form and the database is closed afterwards.
                    Case lbDataAccessHelper.lbnUtilities.Security.lbeUserType.eRegAgentCatelog
                        success = False
                        dlg = New frmAgentFuncs(Me)
                        dlg.ShowDialog()

                    Case Else
                        ' Any other user type logs on with the typed key and password against the
                        ' register ID.
                        success = g_App.Logon(regID, txtUserKey.Text, txtPassword.Text)
                        If Not (success) Then
                            g_App.Errors.DisplayErrorMsgIfExist()
                        End If
                End Select


            Else '离线登录
                '不做处理
            End If

        Else
            success = False
            g_App.Errors.DisplayErrorMsgIfExist()
        End If

        ' Also covers the offline branch, where success stays False.
        If Not success Then
            g_App.DB.Close()
        End If

        Return success
    End Function

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        Dim success As Boolean
        Dim eUserType As lbDataAccessHelper.lbnUtilities.Security.lbeUserType
        Dim objDongle As CUDiskAccess
        Dim authres As Integer

        Try

            success = False
            objDongle = New CUDiskAccess
            ' Outside testing builds the dongle result decides. Each listed failure shows a
            ' message and exits without attempting a logon.
            If Not (TVersionInfo.gTestingVersion) Then
                authres = objDongle.CheckRight
                Select Case authres
                    Case lbnAppHelper.FileAuthoriseRes.eNoUDisk
                        MsgBox("加密狗不存在！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                        Exit Sub
                    Case lbnAppHelper.FileAuthoriseRes.eInvaliandate
                        MsgBox("非授权用户！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                        Exit Sub
                    Case lbnAppHelper.FileAuthoriseRes.eNoAuthoriseFile
                        MsgBox("授权文件不存在！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                        Exit Sub
                    Case Else
                        eUserType = objDongle.GetUserType(txtUserKey.Text, txtPassword.Text)
                End Select
            Else
                eUserType = lbnUtilities.Security.lbeUserType.eFreeVisitor

                ' StrComp with CompareMethod.Text ignores case, so "agent"/"AGENT" also selects
                ' the agent catalog type.
                If (StrComp("Agent", txtUserKey.Text, CompareMethod.Text) = 0) Then
                    If (StrComp("Agent", txtPassword.Text, CompareMethod.Text) = 0) Then
                        eUserType = lbnUtilities.Security.lbeUserType.eRegAgentCatelog
                    End If
                End If
            End If


            success = Me.Logon(eUserType)
            If (success) Then
                ' Only registered customers get all functions shown.
                g_App.VersionInfo.ShowAllFuncsForTest = IIf(eUserType = lbnUtilities.Security.lbeUserType.eRegisteredCustomer, _
                                                            True, False)

                Me.Hide()
                g_App.MainForm = New frmMainExtend ' frmMainExtend
                CType(g_App.MainForm, frmMainExtend).frmLogin = Me
                Me.Hide()
                g_App.MainForm.ShowMe()
            Else
                ' Only the first error is inspected. A wrong password moves focus to the password
                ' box, and a wrong user key leaves focus unchanged.
                If (g_App.Errors.Count > 0) Then
                    Select Case g_App.Errors(0).ID
                        Case ClassErrorID.errWrongPassword
                            txtPassword.Select()
                        Case ClassErrorID.errWrongUserKey
                    End Select
                End If

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "错误")

        End Try


    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmLoginSingle_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim _saveValue As Boolean
        _saveValue = True
        ' When the fixed pair was entered, the last values are not stored.
        If StrComp("Agent", txtUserKey.Text, CompareMethod.Text) = 0 Then
            If StrComp("Agent", txtPassword.Text, CompareMethod.Text) = 0 Then
                _saveValue = False
            End If
        End If
        If _saveValue Then
            m_FormSetting.StoreLastValues()
        End If
    End Sub

    Private Sub frmLoginSingle_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call InitApp()

        g_App.ReadDBPath("")

        m_FormSetting = New TFormSetting(g_App, Me)

        m_FormSetting.Add(txtUserKey)
        m_FormSetting.ReadlastValues()

        ' Errors from here on are ignored, so a missing or failing background image leaves the
        ' form at its designed size.
        On Error Resume Next
        Me.BackgroundImage = g_App.AgentInfo.LoginBackImage
        If Not (Me.BackgroundImage Is Nothing) Then
            Me.Size = New Size(Me.BackgroundImage.Width, Me.BackgroundImage.Height)
        End If
    End Sub

End Class
