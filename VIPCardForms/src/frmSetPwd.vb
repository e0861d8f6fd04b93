Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.HumanResources

''' <summary>
''' Sets a password: a member's (stored as its hash, the operator sets it for the member) or a
''' user's own (the old password must be given first). The new one is typed twice.
''' </summary>
Public Class frmSetPwd

    Private ReadOnly m_MemberRecord As CMemberTbl.CMemberRecord
    Private ReadOnly m_UserRecord As CUserTbl.CUserRecord

    Public Sub New(ByVal oMemberRecord As CMemberTbl.CMemberRecord)
        InitializeComponent()
        m_MemberRecord = oMemberRecord
        Me.Text = "会员修改密码 ：[" & oMemberRecord.CardNo & "]" & oMemberRecord.MemberName
        lblOldPwd.Visible = False
        txtOldPwd.Visible = False
    End Sub

    Public Sub New(ByVal oUserRecord As CUserTbl.CUserRecord)
        InitializeComponent()
        m_UserRecord = oUserRecord
        Me.Text = "修改密码 ：" & oUserRecord.WorkerNo
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If txtNewPwd.Text <> txtConfirmPwd.Text Then
            MsgBox("两次输入的新密码不一致！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            txtConfirmPwd.Focus()
            Return
        End If
        Dim bOK As Boolean
        If m_UserRecord IsNot Nothing Then
            If txtOldPwd.Text <> m_UserRecord.Password Then
                MsgBox("原密码错误！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                txtOldPwd.Focus()
                Return
            End If
            m_UserRecord.FieldValue("Password") = txtNewPwd.Text
            m_UserRecord.FieldValue("Modify_Date") = Now
            bOK = m_UserRecord.SubmitFields("Password", "Modify_Date")
        Else
            m_MemberRecord.SetPassword(txtNewPwd.Text)
            m_MemberRecord.Modify_Date = Now
            bOK = m_MemberRecord.SubmitExtendFields("PasswordHash,Modify_Date")
        End If
        If Not bOK Then
            g_App.DB.DisplayErrorMsgIfExist()
            Return
        End If
        MsgBox("密码修改成功！", MsgBoxStyle.Information, g_App.MsgBoxTitle)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
