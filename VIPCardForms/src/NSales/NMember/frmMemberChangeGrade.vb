Imports VIPCardLibrary
Imports VIPCardLibrary.Sales

Namespace NSales.NMember
''' <summary>Puts a member on another grade (调整卡级别).</summary>
Public Class frmMemberChangeGrade
    Public Const C_FuncKey As String = "ModifyGrade"

    Private ReadOnly m_Memberrecord As CMemberTbl.CMemberRecord
    Private ReadOnly m_GradeItems As lbDataAccessHelper.lbnDataAccess.TIntKeyValueList

    Public Sub New(ByVal oMemberrecord As CMemberTbl.CMemberRecord)
        m_Memberrecord = oMemberrecord
        InitializeComponent()
        Me.Text = "调整卡级别 ：[" & m_Memberrecord.CardNo & "]" & m_Memberrecord.MemberName
        m_GradeItems = New CMemberGradeTbl(g_App).GradeIDComboBoxFillItems()
        txtOldGrade.EditorValue = m_GradeItems.GetValue(m_Memberrecord.MemberGradeID)
        txtNewGrade.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        m_GradeItems.FillComboBox(txtNewGrade)
        txtNewGrade.EditorValue = txtOldGrade.EditorValue
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim nGradeID As Integer = m_GradeItems.GetKey(CStr(txtNewGrade.EditorValue & ""))
        If nGradeID <= 0 Then
            MsgBox("请选择会员级别！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Return
        End If
        If nGradeID = m_Memberrecord.MemberGradeID Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Return
        End If
        Dim nOldGradeID As Integer = m_Memberrecord.MemberGradeID
        m_Memberrecord.MemberGradeID = nGradeID
        m_Memberrecord.Modify_Date = Now
        If Not m_Memberrecord.SubmitExtendFields("MemberGradeID,Modify_Date") Then
            m_Memberrecord.MemberGradeID = nOldGradeID
            g_App.DB.DisplayErrorMsgIfExist()
            Return
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
