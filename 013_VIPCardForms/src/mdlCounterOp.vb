Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.Order
Imports VIPCardLibrary.Enums
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>Sales-counter steps the card-sale checkouts (frmMemberSign, the payment dialogs) share.</summary>
Public Module mdlCounterOp

    ''' <summary>
    ''' The product counts a new card of the member's grade starts with (the grade's init rows), as
    ''' the member's count table, and in oSalesOrderHeaderRecord the 充次 order that books them.
    ''' Nothing (and no order) when the grade gives none. The member's ID must already be set.
    ''' </summary>
    Public Function pGetMemberProductInvTbl(ByVal oMemberRecord As CMemberTbl.CMemberRecord, ByRef oSalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord) As CMemberProductInventoryTbl
        Dim oGradeRecord As CMemberGradeTbl.CMemberGradeRecord = oMemberRecord.GetGradeRecord
        If oGradeRecord Is Nothing Then Return Nothing
        Dim oGradeTbl As CMemberGradeTbl = CType(oGradeRecord.Table, CMemberGradeTbl)
        oGradeTbl.CurRecord = oGradeRecord
        oGradeTbl.MemberGradeInitTbl.LoadFromTable()
        If oGradeTbl.MemberGradeInitTbl.Rows.Count < 1 Then Return Nothing

        Dim oInvTbl As New CMemberProductInventoryTbl(g_App, oMemberRecord)
        Dim oHeaderTbl As New CSalesOrderHeaderTbl(g_App, lbeSalesOrderType.smMemberStorePoint)
        oSalesOrderHeaderRecord = CType(oHeaderTbl.NewRecord(lbeRecordState.rsAdded), CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
        oHeaderTbl.CurRecord = oSalesOrderHeaderRecord
        oSalesOrderHeaderRecord.MemberID = oMemberRecord.MemberID
        oSalesOrderHeaderRecord.OrderDate = Now
        With oGradeTbl.MemberGradeInitTbl
            For i As Integer = 0 To .Rows.UBound
                Dim ir As CMemberGradeInitTbl.CMemberGradeInitTblRecord = CType(.Rows(i), CMemberGradeInitTbl.CMemberGradeInitTblRecord)
                Dim r As TRecordBase = oInvTbl.NewRecord(lbeRecordState.rsAdded)
                r.FieldValue("MemberID") = oMemberRecord.MemberID
                r.FieldValue("ProductID") = ir.FieldValue("ProductID")
                r.FieldValue("ProductCode") = ir.FieldValue("ProductCode")
                r.FieldValue("ProductName") = ir.FieldValue("ProductName")
                r.FieldValue("Quantity") = ir.FieldValue("InitProductValue")
                r.FieldValue("Cut_Off_Date") = ir.CalcCut_Off_Date(Today)
                oInvTbl.Rows.AddObject(r, -1)

                Dim sdr As CSalesOrderDetailTbl.CSalesOrderDetailRecord = CType(oSalesOrderHeaderRecord.OrderDetailTbl.NewRecord(lbeRecordState.rsAdded), CSalesOrderDetailTbl.CSalesOrderDetailRecord)
                sdr.LineNumber = CShort(i + 1)
                sdr.ProductID = CInt(Val(ir.FieldValue("ProductID") & ""))
                sdr.ProductCode = ir.FieldValue("ProductCode") & ""
                sdr.ProductName = ir.FieldValue("ProductName") & ""
                sdr.QtyOrdered = Val(ir.FieldValue("InitProductValue") & "")
                sdr.QtyShipped = sdr.QtyOrdered
                oSalesOrderHeaderRecord.OrderDetailTbl.Rows.AddObject(sdr, -1)
            Next
        End With
        Return oInvTbl
    End Function

End Module
