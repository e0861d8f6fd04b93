' A settings dialog: on load it reads the account-number options from ServerInfo.ini and the
' registration account ID from MySetting.ini into the controls, and on OK it writes them back.
' Cancel closes without saving. Both radio buttons share pRadioChecked, which enables GroupBox2
' only while the program-started mode is selected.
Imports [LIB].[Lib]

Public Class Form1
    Private Const C_MySetting As String = "MySetting.ini"
    Private Const C_ServerInfo As String = "ServerInfo.ini"
    Private m_MySettingIni As CIni
    Private m_ServerInfoIni As CIni

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim AppPath As String
        ' Both INI objects live as long as the form, so btnOK_Click writes to the same files that
        ' Form1_Load read from.
        AppPath = CIni.SafePath(Application.StartupPath)
        m_MySettingIni = New CIni(AppPath & C_MySetting)
        m_ServerInfoIni = New CIni(AppPath & C_ServerInfo)

        '注册帐号设置是否正式使用！
        Dim s As String
        ' With the empty default, a missing key selects testing mode, because only an exact "1"
        ' counts as started. Setting Checked raises CheckedChanged, so pRadioChecked sets
        ' GroupBox2 at load time too.
        s = m_ServerInfoIni.ReadValue("AccountNoInfo", "ProgramStarted", "")
        If s = "1" Then
            rdbProgramStarted.Checked = True
        Else
            rdbIsTesting.Checked = True
        End If

        '是否允许用户登录时修改帐号！
        s = m_ServerInfoIni.ReadValue("AccountNoInfo", "AllowChangeAccount", "0")
        ' Any value other than "1", including a missing key, leaves the box unchecked.
        If s = "1" Then
            chkAllowChangeAccount.Checked = True
        Else
            chkAllowChangeAccount.Checked = False
        End If

        '一些用户相关的信息！
        txtRegAccountID.Text = m_MySettingIni.ReadValue( _
                                    "frmLoginMulti", "txtRegAccountID", "请输入您的注册帐号！")
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbIsTesting.CheckedChanged
        pRadioChecked()
    End Sub

    Private Sub pRadioChecked()
        If rdbIsTesting.Checked Then
            GroupBox2.Enabled = False
        Else
            GroupBox2.Enabled = True
        End If

        '获取焦点
        On Error Resume Next
        ' Any error from Select is ignored, so a failed focus attempt does not interrupt the
        ' radio-button handling.
        txtRegAccountID.Select()
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbProgramStarted.CheckedChanged
        pRadioChecked()
    End Sub

    '保存设置！
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        '注册帐号设置是否正式使用！
        Dim s As String
        ' Saved as "1"/"0", the same values Form1_Load tests, so a save followed by a reload
        ' restores the same choices.
        s = IIf(rdbProgramStarted.Checked, "1", "0")
        m_ServerInfoIni.WriteValue("AccountNoInfo", "ProgramStarted", s)

        '是否允许用户登录时修改帐号！
        s = IIf(chkAllowChangeAccount.Checked, "1", "0")
        m_ServerInfoIni.WriteValue("AccountNoInfo", "AllowChangeAccount", s)

        '一些用户相关的信息！
        m_MySettingIni.WriteValue("frmLoginMulti", "txtRegAccountID", _
                                   txtRegAccountID.Text)

        MsgBox("注册帐号设置成功！", MsgBoxStyle.Exclamation, "成功")

        ' The form closes only after all three values are written. Cancel closes without writing,
        ' so both INI files are left unchanged.
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
