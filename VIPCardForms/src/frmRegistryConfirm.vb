Imports VIPCardLibrary.VIPServer.Registry

Public Class frmRegistryConfirm
    Private Const C_FuncKey As String = "opPhoneValidCode" '取得手机验证码
    ''' <summary>
    ''' Time of the latest code send; Timer1_Tick measures the resend wait from this value.
    ''' </summary>
    Private m_OldSendTime As Date
    ''' <summary>
    ''' Original button caption, captured at load, so the seconds suffix added during the wait can
    ''' be removed again.
    ''' </summary>
    Private m_BtnResendText As String = "" '原等待邮件文本
    ''' <summary>
    ''' The elapsed seconds must exceed this value, not just reach it, before resending is allowed
    ''' again.
    ''' </summary>
    Private Const C_SepSeconds As Integer = 300 '发送间隔

    Private m_RegistryRecord As CRegistryTbl.CRegistryRecord
    ''' <summary>
    ''' Taken from the record's App in the constructor and used for messaging and the database
    ''' transaction.
    ''' </summary>
    Private m_AppSvr As TVIPSystemSvrApplication

    ''' <summary>
    ''' The phone number and code inputs are enabled only when automatic start is selected.
    ''' </summary>
    Private Sub rdoAutoStart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoAutoStart.CheckedChanged
        Dim bEnabled As Boolean = False
        If rdoAutoStart.Checked = True Then
            bEnabled = True
        End If
        txtPhoneNo.Enabled = bEnabled
        txtRegPassword.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' This handler also reads rdoAutoStart, so both handlers give the same result whichever radio
    ''' button raised the event.
    ''' </summary>
    Private Sub rdoMannualStart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoMannualStart.CheckedChanged
        Dim bEnabled As Boolean = False
        If rdoAutoStart.Checked = True Then
            bEnabled = True
        End If
        txtPhoneNo.Enabled = bEnabled
        txtRegPassword.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' Generates a code, keeps it in btnResendPwd.Tag for btnOK_Click to compare, sends it, then
    ''' locks the button and starts a one-second timer that ends the wait.
    ''' </summary>
    Private Sub pSendMemberMsgPhonePwd()
        Dim sender1 As New VIPCardLibrary.Sys.Msg.CMsgSender(m_AppSvr)
        '手机密码
        Dim oValidCodeGen As lbDataAccessHelper.lbnUtilities.TValidateCode
        Dim sPhoneValidMsg As String = ""

        ' Len gives 0 for Nothing as well as for an empty value, so both cases stop before a code
        ' is generated or Tag changes.
        If Len(txtPhoneNo.EditorValue) < 1 Then
            MsgBox("手机号码为空！", MsgBoxStyle.Critical)
            Exit Sub
        End If

        oValidCodeGen = New lbDataAccessHelper.lbnUtilities.TValidateCode
        Dim sPhonValidCode As String = oValidCodeGen.GetPhoneValidCode
        sPhoneValidMsg = "星辰科技，申请试用验证码：" & sPhonValidCode
        ' Each send overwrites Tag, so only the most recent code will be accepted.
        btnResendPwd.Tag = sPhonValidCode '保存密码手机号对于的验证码

        sender1.SendMsgDirectly(sPhoneValidMsg, CStr(txtPhoneNo.EditorValue))
        m_OldSendTime = Now
        btnResendPwd.Enabled = False
        Timer1.Interval = 1000
        Me.Timer1.Enabled = True
    End Sub
    Private Sub btnGetPhoneValidCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResendPwd.Click
        pSendMemberMsgPhonePwd()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Example: a send at 10:00:00 and a tick at 10:05:01 give 301, which exceeds 300 and
        ' restores the button. At exactly 300 the button stays disabled.
        Dim iSpanSeconds As Integer = CInt(DateDiff(DateInterval.Second, m_OldSendTime, Now))
        ' The caption shows the seconds elapsed, counting up, not the seconds remaining.
        btnResendPwd.Text = m_BtnResendText & "(" & iSpanSeconds & ")"

        If iSpanSeconds > C_SepSeconds Then
            btnResendPwd.Enabled = True
            Timer1.Enabled = False
            btnResendPwd.Text = m_BtnResendText
        End If
    End Sub
    Private Sub frmRegistryConfirm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' This must run before any send, because Timer1_Tick rebuilds the caption from this saved
        ' text.
        m_BtnResendText = btnResendPwd.Text
        txtPhoneNo.EditorValue = m_RegistryRecord.ContactPhoneNo
        rdoAutoStart.Checked = True
        Timer1.Enabled = False
    End Sub

    Public Sub New(ByVal oRegistryRecord As CRegistryTbl.CRegistryRecord)
        m_RegistryRecord = oRegistryRecord
        ' The record must not be Nothing, because its App is read here before the controls exist.
        m_AppSvr = m_RegistryRecord.App

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The manual path submits with True and returns Ignore, with no code check and no
        ' transaction.
        If rdoMannualStart.Checked = True Then
            Me.m_RegistryRecord.SubmitExtend(True)
            Me.DialogResult = Windows.Forms.DialogResult.Ignore
            Me.Close()
        ElseIf rdoAutoStart.Checked = True Then
            ' A code must have been sent in this session before the typed value can be compared.
            If btnResendPwd.Tag Is Nothing OrElse Len(btnResendPwd.Tag) < 1 Then
                MsgBox("请先点 '获取手机验证码' 按钮,得到验证码", MsgBoxStyle.Critical)
                Return
            End If
            If Len(txtRegPassword.EditorValue) < 1 Then
                MsgBox("请输入验证码", MsgBoxStyle.Critical)
                Return
            ElseIf StrComp(CStr(txtRegPassword.EditorValue), CStr(btnResendPwd.Tag)) = 0 Then
                '密码正确
            Else
                MsgBox("验证码不正确！", MsgBoxStyle.Critical)
                Return
            End If
            Me.Cursor = Cursors.WaitCursor
            ' SubmitExtend and Register share one transaction. Any entry in DB.Errors after both
            ' calls rolls back both and keeps the form open.
            m_AppSvr.DB.BeginTransaction()
            Me.m_RegistryRecord.SubmitExtend(False)

            m_AppSvr.Register(m_RegistryRecord)
            If m_AppSvr.DB.Errors.Count > 0 Then
                m_AppSvr.DB.RollbackTransaction()
                Me.Cursor = Cursors.Default
                m_AppSvr.DB.DisplayErrorMsgIfExist()
                Return
            End If
            m_AppSvr.DB.CommitTransaction()
            Me.Cursor = Cursors.Default
            ' OK is returned only after a successful commit.
            Me.DialogResult = Windows.Forms.DialogResult.OK

            Me.Close()
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
