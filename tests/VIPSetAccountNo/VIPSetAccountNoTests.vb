Imports System.IO
Imports [LIB].[Lib]

Public Class VIPSetAccountNoTests
    ''' <summary>Load shows the three settings from the inis in the startup folder; OK writes the changed ones back.</summary>
    <Fact>
    Public Sub LoadShowsTheSettingsAndOkWritesThemBack()
        Dim sServerInfo As String = Path.Combine(StartupDir(), "ServerInfo.ini")
        Dim sMySetting As String = Path.Combine(StartupDir(), "MySetting.ini")
        Try
            File.WriteAllLines(sServerInfo, {"[AccountNoInfo]", "ProgramStarted=1", "AllowChangeAccount=1"})
            File.WriteAllLines(sMySetting, {"[frmLoginMulti]", "txtRegAccountID=A123"})
            Using oForm As New VIPSetAccountNo.Form1, oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
                oForm.Show()
                Dim Ctl = Function(sName As String) oForm.Controls.Find(sName, True)(0)
                Assert.True(CType(Ctl("rdbProgramStarted"), RadioButton).Checked)
                Assert.True(CType(Ctl("chkAllowChangeAccount"), CheckBox).Checked)
                Assert.Equal("A123", Ctl("txtRegAccountID").Text)

                CType(Ctl("rdbIsTesting"), RadioButton).Checked = True
                CType(Ctl("chkAllowChangeAccount"), CheckBox).Checked = False
                Ctl("txtRegAccountID").Text = "B456"
                CType(Ctl("btnOK"), Button).PerformClick()
                Assert.Equal({"注册帐号设置成功！"}, oAnswerer.Texts)
            End Using
            Dim oServerInfo As New CIni(sServerInfo)
            Assert.Equal("0", oServerInfo.ReadValue("AccountNoInfo", "ProgramStarted", ""))
            Assert.Equal("0", oServerInfo.ReadValue("AccountNoInfo", "AllowChangeAccount", ""))
            Assert.Equal("B456", New CIni(sMySetting).ReadValue("frmLoginMulti", "txtRegAccountID", ""))
        Finally
            File.Delete(sServerInfo)
            File.Delete(sMySetting)
        End Try
    End Sub
End Class
