Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Sales

Namespace Arithmetic
    ''' <summary>Upgrades a member's grade by the upgrade rules after a transaction raised the points.</summary>
    Public Class CMemberUpgradeOp
        Private ReadOnly m_App As TVIPCardApplicationLib

        Public Sub New(ByVal oApp As TVIPCardApplicationLib)
            m_App = oApp
        End Sub

        ''' <summary>
        ''' Applies the first rule (of oUpgradeTbl's loaded rows) for the member's grade whose
        ''' threshold the accumulated points reach and whose deduction the available points
        ''' cover: in one transaction a history row (会员升级, −deduction), the new grade and
        ''' Modify_Date, and the balance. Returns True when upgraded; rtMsg tells the new grade or
        ''' the error.
        ''' </summary>
        Public Function AutoUpgrade(ByVal oUpgradeTbl As CMemberUpgradeTbl, ByVal oMemberRecord As CMemberTbl.CMemberRecord, ByRef rtMsg As String) As Boolean
            rtMsg = ""
            If oMemberRecord Is Nothing OrElse oMemberRecord.IsFIT() OrElse oUpgradeTbl Is Nothing Then Return False
            Dim oData As CMemberDataTbl.CMemberDataRecord = oMemberRecord.MemberDataRecord
            oData.GetDetail()
            Dim oRule As CMemberUpgradeTbl.CMemberUpgradeTblRecord = Nothing
            For i As Integer = 0 To oUpgradeTbl.Rows.UBound
                Dim r As CMemberUpgradeTbl.CMemberUpgradeTblRecord = CType(oUpgradeTbl.Rows(i), CMemberUpgradeTbl.CMemberUpgradeTblRecord)
                If r.MemberGradeIDBefore <> oMemberRecord.MemberGradeID OrElse r.MemberGradeIDAfter = r.MemberGradeIDBefore Then Continue For
                If oData.AccTotalScoreQty < r.StoredScoreQty OrElse oData.StoredScoreQty < Math.Abs(r.DeductScoreQty) Then Continue For
                If oRule Is Nothing OrElse r.StoredScoreQty > oRule.StoredScoreQty Then oRule = r
            Next
            If oRule Is Nothing Then Return False

            Dim oHistoryTbl As New CMemberStoredValHistoryTbl(m_App, oMemberRecord, Nothing)
            Dim oHistory As CMemberStoredValHistoryTbl.CMemberStoredValHistoryRecord = CType(oHistoryTbl.NewRecord(lbeRecordState.rsAdded), CMemberStoredValHistoryTbl.CMemberStoredValHistoryRecord)
            oHistory.StoredScoreQty = -Math.Abs(oRule.DeductScoreQty)
            oHistory.StoredValueAmount = 0
            oHistory.ReasonID = Enums.lbeStoredValReasonID.会员升级
            oHistory.Note = "升级扣积分"
            oHistory.FieldValue("ShopID") = oMemberRecord.FieldValue("ShopID")
            oData.IncreaseData.Clear()
            oData.IncreaseData.StoredScoreQty = oHistory.StoredScoreQty

            Dim nOldGradeID As Integer = oMemberRecord.MemberGradeID
            Dim oDB As lbDataAccessHelper.lbnDB.lbcDBBase = oUpgradeTbl.DB
            Dim nErr As Integer = oDB.Errors.Count
            Dim bOwn As Boolean = Not oDB.isTransacting
            If bOwn Then oDB.BeginTransaction()
            oHistory.Submit()
            oMemberRecord.MemberGradeID = oRule.MemberGradeIDAfter
            oMemberRecord.Modify_Date = Now
            oMemberRecord.SubmitExtendFields("MemberGradeID,Modify_Date")
            oData.OnUpdateCoreData(oData.IncreaseData)
            If oDB.Errors.Count > nErr Then
                rtMsg = oDB.Errors.LastError.Message
                If bOwn Then oDB.RollbackTransaction()
                oMemberRecord.MemberGradeID = nOldGradeID
                oData.GetDetail()
                Return False
            End If
            If bOwn Then oDB.CommitTransaction()
            rtMsg = "会员已升级为：" & oUpgradeTbl.Fields("MemberGradeIDAfter").ComboBoxFillItems.GetValue(oRule.MemberGradeIDAfter)
            Return True
        End Function
    End Class
End Namespace
