''' <summary>
''' Restores a Firebird client database from a chosen .bak file by running gbak from the DB folder
''' under the startup directory. btnGetFile fills txtFile, and btnRestore confirms, checks the file,
''' builds the command with pGetRestoreCmd, then launches gbak and reports by exit code. The
''' launcher cuts the arguments out of that command by the executable path's length, so both must
''' build that path the same way.
''' </summary>
Public Class Form1

    Public Const C_FirebirdClientDB As String = "VIPCARDCLIENTDB.FDB"

    Public Shared ReadOnly gFirebirdUser As String = "sysdba"

    Public Shared ReadOnly gFirebirdPwd As String = "masterkey"

    Private Function pGetRestoreCmd(ByVal sBakFile As String) As String

        Dim sAppPath, sCmd As String
        Dim sClientDBDir, sClientDBFile As String
        ' The restore target sits in the same DB folder as gbak.
        sClientDBDir = SafePath(Application.StartupPath) + "DB"
        sClientDBFile = SafePath(sClientDBDir) + C_FirebirdClientDB

        sAppPath = Application.StartupPath
        ' Both paths are quoted so spaces in them survive; -REP has gbak replace the client database
        ' file with the backup (-R refuses a file that exists). The logon goes to gbak in its
        ' environment (ISC_USER/ISC_PASSWORD), not on its command line.
        sCmd = SafePath(sAppPath) + "DB\gbak.exe" _
                  + " -REP """ + sBakFile + """ """ _
                  + sClientDBFile + """"

        Return sCmd

    End Function


    Private Sub btnRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestore.Click
        Dim bakcmd As String
        If MsgBox("要进行数据恢复？", vbYesNo + vbQuestion) = vbYes Then

            If Len(txtFile.Text) > 0 Then

                If IO.File.Exists(txtFile.Text) Then

                    bakcmd = pGetRestoreCmd(Me.txtFile.Text)
                    Try
                        ' gbak is awaited and its exit code checked; this catch sees launch failures.
                        Dim sExe As String = SafePath(Application.StartupPath) + "DB\gbak.exe"
                        ' Cutting sExe.Length characters leaves the arguments from the space
                        ' before -REP; a different path prefix in pGetRestoreCmd would cut them
                        ' wrongly.
                        Dim psi As New System.Diagnostics.ProcessStartInfo(sExe, bakcmd.Substring(sExe.Length))
                        psi.WindowStyle = System.Diagnostics.ProcessWindowStyle.Minimized
                        ' The environment variables set below take effect only when
                        ' UseShellExecute is False.
                        psi.UseShellExecute = False
                        psi.EnvironmentVariables("ISC_USER") = gFirebirdUser
                        psi.EnvironmentVariables("ISC_PASSWORD") = gFirebirdPwd
                        Using p As System.Diagnostics.Process = System.Diagnostics.Process.Start(psi)
                            ' This blocks the form until gbak exits.
                            p.WaitForExit()
                            If p.ExitCode <> 0 Then
                                MsgBox("恢复失败！", vbCritical)
                            Else
                                ' A zero exit code counts as success; the user is told to restart
                                ' the program.
                                MsgBox("恢复完成，请重起程序！")
                            End If
                        End Using
                    Catch ex As Exception
                        MsgBox(ex.Message, vbCritical)
                    End Try

                Else

                    MsgBox("备份文件不存在！", vbCritical)

                End If
            Else

                MsgBox("请先选择要恢复的备份文件！", vbCritical)

            End If

        End If

    End Sub

    Private Sub btnGetFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetFile.Click

        ' If the dialog is cancelled, txtFile keeps its previous text.
        Me.OpenFileDialog1.Filter = "Bak Files (*.bak)|*.bak"


        If Me.OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtFile.Text = OpenFileDialog1.FileName
        End If

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub


End Class
