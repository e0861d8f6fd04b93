Imports VIPCardLibrary
Imports VIPCardLibrary.Sys
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' Clears whole kinds of data (清除数据), e.g. before real use after trying the program out: the
''' ticked kinds are emptied and their ID counters start again. Passes the same gates as
''' frmClearDataDetail: a confirmation, a registered user, the supervisor password.
''' </summary>
Public Class frmClearData

    Private Function ValidUserRight() As Boolean
        If MsgBox("清除后数据不能恢复，要执行清除操作吗？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, g_App.MsgBoxTitle) <> MsgBoxResult.Yes Then Return False
        If Not g_App.CurrentUser.IsRegistryUser() Then
            MsgBox("您不是注册用户，无法执行此操作！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Return False
        End If
        Dim frm As New frmUserVerifyPwd(New frmUserVerifyPwd.CUserVerifyPwdArgs(frmUserVerifyPwd.lbeVerifyRightType.ClearData, g_App.CurrentUser, 0))
        Return frm.ShowDialog() = Windows.Forms.DialogResult.OK
    End Function

    ''' <summary>The tables of each kind ticked.</summary>
    Private Function pTables() As List(Of TTableBase)
        Dim l As New List(Of TTableBase)
        If chkMember.Checked Then
            Dim oMember As New Sales.CMemberTbl(g_App, False, False)
            l.Add(oMember)
            l.Add(oMember.MemberDataTbl)
            If oMember.HasExpandTable() Then l.Add(oMember.ExpandTbl)
            l.Add(New Sales.CMemberStoredValHistoryTbl(g_App, Nothing, Nothing))
        End If
        If chkMsg.Checked Then
            Dim oMsg As New Msg.CMsgSendHeaderTbl(g_App)
            l.Add(oMsg)
            l.Add(oMsg.MsgSendDetailTbl)
        End If
        If chkLog.Checked Then
            l.Add(New CLoginHistoryTbl(g_App))
            l.Add(New CSysLogTbl(g_App))
        End If
        Return l
    End Function

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim l As List(Of TTableBase) = pTables()
        If l.Count = 0 Then
            MsgBox("请选择要清除的数据！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Return
        End If
        If Not ValidUserRight() Then Return
        Dim IDGen As New CIDGeneratorTbl(g_App)
        g_App.DB.Errors.Clear()
        g_App.DB.BeginTransaction()
        For Each t As TTableBase In l
            t.EmptyTable()
            IDGen.RestoreMaxIDToZero(t.TableName)
        Next
        If g_App.DB.HasError() Then
            g_App.DB.RollbackTransaction()
            g_App.DB.DisplayErrorMsgIfExist()
            Return
        End If
        g_App.DB.CommitTransaction()
        MsgBox("清除完成！", MsgBoxStyle.OkOnly, g_App.MsgBoxTitle)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
