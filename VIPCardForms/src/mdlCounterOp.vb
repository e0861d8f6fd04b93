Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.Order
Imports VIPCardLibrary.Enums
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>Sales-counter steps the card-sale checkouts (frmMemberSign, the payment dialogs) share.</summary>
Public Module mdlCounterOp

    ''' <summary>The member of the ID, read, as the current record of oMemberTbl (below 1: a walk-in customer).</summary>
    Public Function gGetMemberRecord(ByVal oMemberTbl As CMemberTbl, ByVal nMemberID As Integer) As CMemberTbl.CMemberRecord
        Dim oRecord As CMemberTbl.CMemberRecord
        If nMemberID < 1 Then
            oRecord = New CMemberTbl.CMemberFITRecord(oMemberTbl)
        Else
            oRecord = CType(oMemberTbl.NewRecord(lbeRecordState.rsModified), CMemberTbl.CMemberRecord)
            oRecord.MemberID = nMemberID
            oRecord.GetDetail()
            oRecord.SafeCreateMemberData()
        End If
        oMemberTbl.CurRecord = oRecord
        Return oRecord
    End Function

    ''' <summary>A new order of the type in the operating shop, the current record of its own order table.</summary>
    Public Function gNewOrderHeaderRecord(ByVal eOrderType As lbeSalesOrderType) As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
        Dim oHeaderTbl As New CSalesOrderHeaderTbl(g_App, eOrderType)
        Dim oRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = CType(oHeaderTbl.NewRecord(lbeRecordState.rsAdded), CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
        oHeaderTbl.CurRecord = oRecord
        oRecord.ShopID = g_App.OpShopID
        Return oRecord
    End Function

    ''' <summary>The order of the ID read back with its lines (the order lists open it on a double click).</summary>
    Public Function gGetSalesOrderHeaderRecord(ByVal nOrderID As Integer) As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
        Dim oHeaderTbl As New CSalesOrderHeaderTbl(g_App)
        Dim oRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = CType(oHeaderTbl.NewRecord(lbeRecordState.rsModified), CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
        oRecord.OrderID = nOrderID
        oHeaderTbl.CurRecord = oRecord
        oRecord.GetDetail()
        Return oRecord
    End Function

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
        Return pGetMemberProductInvTbl(oMemberRecord, oGradeTbl.MemberGradeInitTbl, oSalesOrderHeaderRecord)
    End Function

    ''' <summary>The same from the given init rows (the grade's, or the items 赠送次数 gives).</summary>
    Public Function pGetMemberProductInvTbl(ByVal oMemberRecord As CMemberTbl.CMemberRecord, ByVal oInitTbl As CMemberGradeInitTbl, ByRef oSalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord) As CMemberProductInventoryTbl
        If oInitTbl.Rows.Count < 1 Then Return Nothing

        Dim oInvTbl As New CMemberProductInventoryTbl(g_App, oMemberRecord)
        oSalesOrderHeaderRecord = gNewOrderHeaderRecord(lbeSalesOrderType.smMemberStorePoint)
        oSalesOrderHeaderRecord.MemberID = oMemberRecord.MemberID
        oSalesOrderHeaderRecord.OrderDate = Now
        With oInitTbl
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
