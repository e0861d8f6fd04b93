Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.Order

Namespace Formulas.Undo
    ''' <summary>
    ''' Undoes a stored sales order: the member's balances go back (a history row of the reverse
    ''' change), sold goods return to stock (a return's goods leave it again), spent counts are
    ''' given back, and the order is marked deleted.
    ''' </summary>
    Public Class CUndoSalesOrderBase
        Protected ReadOnly m_OrderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord

        Public Sub New(ByVal oOrderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
            m_OrderRecord = oOrderRecord
        End Sub

        Public ReadOnly Property OrderRecord() As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
            Get
                Return m_OrderRecord
            End Get
        End Property

        ''' <summary>The reverse of the order, inside the caller's transaction (errors in DB.Errors).</summary>
        Public Overridable Function Undo() As Boolean
            Dim oApp As TVIPCardApplicationLib = CType(m_OrderRecord.App, TVIPCardApplicationLib)
            Dim DB As lbDataAccessHelper.lbnDB.lbcDBBase = m_OrderRecord.DB
            If Not m_OrderRecord.GetDetail() OrElse Not m_OrderRecord.CanDelete() Then Return False
            Dim eType As lbeSalesOrderType = m_OrderRecord.OrderType
            If m_OrderRecord.MemberID > 0 Then
                Dim oMember As CMemberTbl.CMemberRecord = CType(New CMemberTbl(oApp, False, False).NewRecord(lbeRecordState.rsModified), CMemberTbl.CMemberRecord)
                oMember.MemberID = m_OrderRecord.MemberID
                If oMember.GetDetail() Then
                    Dim oData As CMemberDataTbl.CMemberDataRecord = oMember.MemberDataRecord
                    oData.GetDetail()
                    With oData.IncreaseData
                        .Clear()
                        .StoredValueAmount = -m_OrderRecord.StoredValueAmount
                        .StoredScoreQty = -m_OrderRecord.StoredScoreQty
                        ' earned points taken back count off the accumulated points too (as a return)
                        .SalesOrderType = If(m_OrderRecord.StoredScoreQty > 0, lbeSalesOrderType.退货单, eType)
                        If eType = lbeSalesOrderType.Consume OrElse eType = lbeSalesOrderType.SaleCard Then
                            .ConsumedCount = -1
                            .ConsumedAmount = -m_OrderRecord.TotalAmountDiscount
                        End If
                    End With
                    If oData.IncreaseData.StoredValueAmount <> 0 OrElse oData.IncreaseData.StoredScoreQty <> 0 Then
                        Dim h As CMemberStoredValHistoryTbl.CMemberStoredValHistoryRecord = CType(New CMemberStoredValHistoryTbl(oApp, oMember, m_OrderRecord).NewRecord(lbeRecordState.rsAdded), CMemberStoredValHistoryTbl.CMemberStoredValHistoryRecord)
                        h.ReasonID = CInt(eType)
                        h.StoredValueAmount = oData.IncreaseData.StoredValueAmount
                        h.StoredScoreQty = oData.IncreaseData.StoredScoreQty
                        h.Note = "单据撤消:" & m_OrderRecord.OrderNumber
                        h.SubmitExtend(False)
                    End If
                    If Not DB.HasError Then oData.OnUpdateCoreData(oData.IncreaseData)
                    If eType = lbeSalesOrderType.计次消费单 AndAlso Not DB.HasError Then
                        Dim oInv As New CMemberProductInventoryTbl(oApp, oMember)
                        For i As Integer = 0 To m_OrderRecord.OrderDetailTbl.Rows.UBound
                            With CType(m_OrderRecord.OrderDetailTbl.Rows(i), CSalesOrderDetailTbl.CSalesOrderDetailRecord)
                                oInv.DeductQuantity(oMember.MemberID, .ProductID, -.QtyOrdered)
                            End With
                        Next
                    End If
                End If
            End If
            If (eType = lbeSalesOrderType.Consume OrElse eType = lbeSalesOrderType.退货单) AndAlso Not DB.HasError Then
                Dim oStock As New Products.CProductInventoryTbl(oApp)
                Dim nSign As Integer = If(eType = lbeSalesOrderType.退货单, 1, -1)
                For i As Integer = 0 To m_OrderRecord.OrderDetailTbl.Rows.UBound
                    With CType(m_OrderRecord.OrderDetailTbl.Rows(i), CSalesOrderDetailTbl.CSalesOrderDetailRecord)
                        If .ProductID > 0 Then oStock.ConsumeQuantity(.ProductID, m_OrderRecord.ShopID, nSign * (.QtyOrdered + If(nSign < 0, .QtyPresent, 0)))
                    End With
                Next
            End If
            If Not DB.HasError Then m_OrderRecord.PutToRecycle()
            Return Not DB.HasError
        End Function
    End Class

    ''' <summary>Makes the undoer of an order and runs it in one transaction.</summary>
    Public Class CUndoCreator
        Public Shared Function gCreateUndoer(ByVal oOrderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord) As CUndoSalesOrderBase
            Return New CUndoSalesOrderBase(oOrderRecord)
        End Function

        ''' <summary>True when the order was undone (committed); else rolled back with the error shown.</summary>
        Public Shared Function RunUndoer(ByVal oUndoer As CUndoSalesOrderBase) As Boolean
            Dim DB As lbDataAccessHelper.lbnDB.lbcDBBase = oUndoer.OrderRecord.DB
            DB.BeginTransaction()
            Try
                oUndoer.Undo()
            Catch ex As Exception
                DB.Errors.Add(1601, "CUndoCreator.RunUndoer", ex.Message)
            End Try
            If DB.HasError Then
                DB.RollbackTransaction()
                DB.DisplayErrorMsgIfExist()
                Return False
            End If
            DB.CommitTransaction()
            Return True
        End Function
    End Class
End Namespace
