Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio
Imports VIPCardLibrary
Imports VIPCardLibrary.Enums

Partial Public Class frmAutoTaskViewer

    ''' <summary>
    ''' Builds the tab page manager (tab rights), the tab tool bars and the grid menu, the tables the
    ''' tabs read, hooks the events, then queries the first tab (as frmMemberInfo does).
    ''' </summary>
    Public Sub OnMyFormLoad()
        m_BeginUpdating = True
        m_TabPageManager = New CTabPageManager(g_App, TabControl1)
        pManageTabPages()
        For i As Integer = 0 To 2
            TCommonOperation.gFillCtlToolBar(GetTabPageFuncKey(i), GetCtlToolBar(i), True)
        Next
        m_RuleStoredValHistoryTblEx = New Sales.Order.CRuleStoredValHistoryTblEx(g_App)
        m_SalesOrderHeaderTbl = New Sales.Order.CSalesOrderHeaderTbl(g_App)
        m_MenuManager = New TVIPMenuManager(g_App)
        OnCreateMenus(0)
        SafeAddHandlers()
        m_BeginUpdating = False
        ExecEnquiry(0)
    End Sub

    ''' <summary>Double-click opens the row's order, as Enter does.</summary>
    Private Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs)
        Dim grd As NetGrid = CType(sender, NetGrid)
        If Not grd.RowIsValid(e.RowIndex) OrElse Not grd.Columns.Contains("OrderID") Then Exit Sub
        Dim oRecOrderHead As Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = CType(m_SalesOrderHeaderTbl.NewRecord(lbeRecordState.rsModified), Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
        oRecOrderHead.OrderID = CInt(grd.Rows(e.RowIndex)("OrderID").Value)
        m_SalesOrderHeaderTbl.CurRecord = oRecOrderHead
        If oRecOrderHead.GetDetail() Then
            Dim oFormOrders As New frmSalesOrderDetail(oRecOrderHead)
            oFormOrders.ShowDialog(Me)
        End If
    End Sub
End Class
