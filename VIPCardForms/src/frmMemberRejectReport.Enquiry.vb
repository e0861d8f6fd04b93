Imports VIPCardLibrary
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sales.Order
Imports lbDataAccessHelper.lbnDataAccess

Partial Public Class frmMemberRejectReport
    Implements IFormEnquiryReport

    ''' <summary>
    ''' Builds the tab's enquiry on its first visit (Tag "1"): the members' return orders (退货单).
    ''' </summary>
    Public Function ExecEnquiry(ByVal nTabIndex As Integer) As Boolean
        If GetTabPage(nTabIndex).Tag = "1" Then
            Return False
        End If
        ReadLastSettingValues(nTabIndex)
        m_SalesOrderHeaderTbl = New CSalesOrderHeaderTbl(g_App, lbeSalesOrderType.退货单)
        CGridFormat.InitNetGrid(CType(GetNetGrid(nTabIndex), beldeLio.NetGrid))
        Dim oEnquiry As New CSalesOrderHeaderEnquiry(m_SalesOrderHeaderTbl)
        oEnquiry.UserFilterWhere = GetUserFilterWhere(nTabIndex)
        CType(GetCtlDataNavigate(nTabIndex), CtlDataNavigate).AttachEnquiry(oEnquiry, lbeCheckOpenMode.CheckOpen)
        GetTabPage(nTabIndex).Tag = "1"
        Return True
    End Function
End Class
