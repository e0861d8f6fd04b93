Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.Order

Namespace Formulas
    ''' <summary>
    ''' One scheduled gift of a rule top-up (timer task or by hand): a top-up order of
    ''' GiveAmountEveryTime with its history row and balance change, and the schedule counted on,
    ''' in one transaction.
    ''' </summary>
    Public Class CTimerStoreValueFormula
        Private ReadOnly m_App As TVIPCardApplicationLib
        Private ReadOnly m_Record As CRuleStoredValHistoryTblEx.CRuleStoredValHistoryRecordEx

        Public Sub New(ByVal oApp As TApplicationBase, ByVal oRecord As CRuleStoredValHistoryTblEx.CRuleStoredValHistoryRecordEx)
            m_App = CType(oApp, TVIPCardApplicationLib)
            m_Record = oRecord
        End Sub

        Public Function SubmitExtend() As Boolean
            If Not m_Record.IsTodayRun Then Return False
            Dim oMember As CMemberTbl.CMemberRecord = CType(New CMemberTbl(m_App, False, False).NewRecord(lbeRecordState.rsModified), CMemberTbl.CMemberRecord)
            oMember.MemberID = m_Record.MemberID
            If Not oMember.GetDetail() Then Return False
            Dim oOrder As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = CType(New CSalesOrderHeaderTbl(m_App, lbeSalesOrderType.ChargePoint).NewRecord(lbeRecordState.rsAdded), CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
            oOrder.OrderNote = "定时充值赠送"
            Dim oFormula As New CRuleStoreHeaderFormula(oOrder, oMember)
            Dim oGift As TRecordBase = New CMemberGradeStoreValueRuleTbl(m_App).NewRecord(lbeRecordState.rsAdded)
            oGift.FieldValue("StoredValueAmount") = 0
            oGift.FieldValue("FirstGiveAmount") = m_Record.FieldValue("GiveAmountEveryTime")
            oGift.FieldValue("FirstGiveScoreQty") = 0
            oFormula.SetStoredRule(oGift)
            oFormula.CalculateFts()
            Dim DB As lbDataAccessHelper.lbnDB.lbcDBBase = m_App.DB
            DB.BeginTransaction()
            oFormula.CheckOutOrder(0)
            If Not DB.HasError Then
                m_Record.GaveOnce()
                m_Record.SetModified()
                m_Record.SubmitFields("GaveCount", "LastGiveDate")
            End If
            If DB.HasError Then
                DB.RollbackTransaction()
                Return False
            End If
            DB.CommitTransaction()
            Return True
        End Function
    End Class
End Namespace
