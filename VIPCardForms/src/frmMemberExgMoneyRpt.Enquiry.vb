Imports VIPCardLibrary
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sales.Order
Imports lbDataAccessHelper.lbnDataAccess

Partial Public Class frmMemberExgMoneyRpt
    Implements IFormEnquiryReport

    ''' <summary>
    ''' Builds a tab's enquiry on its first visit (Tag "1"): the cash-exchange orders (兑现),
    ''' tab 0 those paid out of score, tab 1 those paid out of stored value.
    ''' </summary>
    Public Function ExecEnquiry(ByVal nTabIndex As Integer) As Boolean
        If GetTabPage(nTabIndex).Tag = "1" Then
            Return False
        End If
        ReadLastSettingValues(nTabIndex)
        m_SalesOrderHeaderTbl = New CSalesOrderHeaderTbl(g_App, lbeSalesOrderType.eMemberExchange)
        CGridFormat.InitNetGrid(CType(GetNetGrid(nTabIndex), beldeLio.NetGrid))
        Dim oEnquiry As New CSalesOrderHeaderEnquiry(m_SalesOrderHeaderTbl)
        oEnquiry.UserFilterWhere = GetUserFilterWhere(nTabIndex)
        CType(GetCtlDataNavigate(nTabIndex), CtlDataNavigate).AttachEnquiry(oEnquiry, lbeCheckOpenMode.CheckOpen)
        GetTabPage(nTabIndex).Tag = "1"
        Return True
    End Function
End Class
