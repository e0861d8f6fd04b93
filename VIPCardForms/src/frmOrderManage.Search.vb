Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sales.Order

Partial Public Class frmOrderManage

    ''' <summary>
    ''' Lists the orders of the type chosen in the left tree. The tree's numbers are its own (1 sales,
    ''' 2 count top-up, 3 stored value, 10 card sale, 14 investment, 58/59 exchanges of stored value /
    ''' score for cash; 0 = all); they are mapped to lbeSalesOrderType here. The message top-ups
    ''' (16, 255) have no order type of their own and list nothing.
    ''' </summary>
    Private Sub SearchByCategoryID(ByVal nCategID As Integer)
        Dim sWhere As String = ""
        Select Case nCategID
            Case 0
                m_SalesOrderHeaderTbl = New CSalesOrderHeaderTbl(g_App)
            Case 1
                m_SalesOrderHeaderTbl = New CSalesOrderHeaderTbl(g_App, lbeSalesOrderType.Consume)
            Case 2
                m_SalesOrderHeaderTbl = New CSalesOrderHeaderTbl(g_App, lbeSalesOrderType.smMemberStorePoint)
            Case 3
                m_SalesOrderHeaderTbl = New CSalesOrderHeaderTbl(g_App, lbeSalesOrderType.ChargePoint)
            Case 10
                m_SalesOrderHeaderTbl = New CSalesOrderHeaderTbl(g_App, lbeSalesOrderType.SaleCard)
            Case 14
                m_SalesOrderHeaderTbl = New CSalesOrderHeaderTbl(g_App, lbeSalesOrderType.smInvestment)
            Case 58, 59
                m_SalesOrderHeaderTbl = New CSalesOrderHeaderTbl(g_App, lbeSalesOrderType.eMemberExchange)
                sWhere = If(nCategID = 58, "a.StoredValueAmount<>0", "a.StoredScoreQty<>0")
            Case Else
                m_SalesOrderHeaderTbl = New CSalesOrderHeaderTbl(g_App)
                sWhere = "1=0"
        End Select
        pSearch(sWhere)
    End Sub

    ''' <summary>Lists the orders of one member (read from a card), of every type.</summary>
    Private Sub SearchByMemberID(ByVal nMemberID As Integer)
        m_SalesOrderHeaderTbl = New CSalesOrderHeaderTbl(g_App)
        pSearch("a.MemberID=" & nMemberID)
        lblCurItem.Text = ""
    End Sub

    Private Sub pSearch(ByVal sWhere As String)
        m_SalesUndoEnquiry = New CSalesUndoEnquiry(m_SalesOrderHeaderTbl)
        m_SalesUndoEnquiry.UserFilterWhere = sWhere
        CtlDataNavigate1.AttachEnquiry(m_SalesUndoEnquiry, -1)
    End Sub
End Class
