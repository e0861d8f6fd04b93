Imports VIPCardLibrary
Imports VIPCardLibrary.Sales

Namespace NSales.NMember
''' <summary>Gives a member a new card number (one no other member holds); balances stay with the member.</summary>
Public Class frmMemberChangeCard
    Public Const C_FuncKey As String = "mbiChangeCard"

    Private ReadOnly m_Memberrecord As CMemberTbl.CMemberRecord

    Public Sub New(ByVal oMemberrecord As CMemberTbl.CMemberRecord)
        m_Memberrecord = oMemberrecord
        InitializeComponent()
        Me.Text = "会员换卡 ：[" & m_Memberrecord.CardNo & "]" & m_Memberrecord.MemberName
        txtOldCardNo.EditorValue = m_Memberrecord.CardNo
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim sCardNo As String = Trim(CStr(txtNewCardNo.EditorValue & ""))
        If sCardNo = "" Then
            MsgBox("新卡号为空！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Return
        End If
        If sCardNo = m_Memberrecord.CardNo OrElse m_Memberrecord.CheckCardNoExist(sCardNo) Then
            MsgBox("卡号 " & sCardNo & " 已存在！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Return
        End If
        Dim sOldCardNo As String = m_Memberrecord.CardNo
        m_Memberrecord.CardNo = sCardNo
        m_Memberrecord.Modify_Date = Now
        If Not m_Memberrecord.SubmitExtendFields("CardNo,Modify_Date") Then
            m_Memberrecord.CardNo = sOldCardNo
            g_App.DB.DisplayErrorMsgIfExist()
            Return
        End If
        MsgBox("换卡成功！", MsgBoxStyle.Exclamation, g_App.MsgBoxTitle)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
