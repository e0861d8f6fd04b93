Imports VIPCardLibrary
Imports VIPCardLibrary.Sales

''' <summary>
''' Sets the date a member's card runs out (Cut_Off_Date): typed, or the card's period counted
''' again from today.
''' </summary>
Public Class frmMemberCutOffDate

    Private ReadOnly m_MemberRecord As CMemberTbl.CMemberRecord

    Public Sub New(ByVal oMemberRecord As CMemberTbl.CMemberRecord)
        InitializeComponent()
        m_MemberRecord = oMemberRecord
        Me.Text = "会员有效期 ：[" & oMemberRecord.CardNo & "]" & oMemberRecord.MemberName
        Dim v As Object = m_MemberRecord.FieldValue("Cut_Off_Date")
        Dim d As Date = If(IsDate(v), CDate(v), Date.MinValue)
        If d < CFormat.MinUsedDate Then
            lblOldDate.Text = "原截止日期：永久有效"
            d = Today
        Else
            lblOldDate.Text = "原截止日期：" & CFormat.FormatDate(d)
        End If
        dtpCutOffDate.Value = d
    End Sub

    Private Sub btnByPeriod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnByPeriod.Click
        Dim v As Object = m_MemberRecord.CalcCut_Off_Date(Today)
        If v Is Nothing Then
            MsgBox("此卡没有设定有效期！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Return
        End If
        dtpCutOffDate.Value = CDate(v)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        m_MemberRecord.FieldValue("Cut_Off_Date") = dtpCutOffDate.Value.Date
        m_MemberRecord.Modify_Date = Now
        If Not m_MemberRecord.SubmitExtendFields("Cut_Off_Date,Modify_Date") Then
            g_App.DB.DisplayErrorMsgIfExist()
            Return
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
