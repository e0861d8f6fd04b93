Imports VIPCardLibrary
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.Order
Imports lbDataAccessHelper.lbnDataAccess

Partial Public Class frmMemberInfo
    Implements VIPCardLibrary.IFormEnquiryReport

    ''' <summary>
    ''' Fills a tab with the shown member's records on its first visit after the member changed
    ''' (Tag "1" as in the report forms): 1 consumption orders, 2 count-consumption orders, 3 score
    ''' changes, 4 score deductions (gift exchanges), 5 stored value changes, 6 count top-ups,
    ''' 7 the members below (tree), 8 phone calls, 9/10 running and settled investments.
    ''' </summary>
    Public Function ExecEnquiry(ByVal nTabIndex As Integer) As Boolean
        If nTabIndex <= 0 OrElse m_MemberRecord Is Nothing OrElse GetTabPage(nTabIndex).Tag = "1" Then
            Return False
        End If
        ReadLastSettingValues(nTabIndex)
        Dim nMemberID As Integer = m_MemberRecord.MemberID
        If nTabIndex = 7 Then
            LoadAllLowerMembers(nMemberID)
            GetTabPage(nTabIndex).Tag = "1"
            Return True
        End If
        CGridFormat.InitNetGrid(CType(GetNetGrid(nTabIndex), beldeLio.NetGrid))
        Dim oEnquiry As TTableBase
        Dim sWhere As String = "a.MemberID=" & nMemberID
        Select Case nTabIndex
            Case 1, 2, 6
                Dim eType As lbeSalesOrderType = CType(Choose(nTabIndex, lbeSalesOrderType.Consume, lbeSalesOrderType.计次消费单, Nothing, Nothing, Nothing, lbeSalesOrderType.smMemberStorePoint), lbeSalesOrderType)
                oEnquiry = New CSalesOrderHeaderEnquiry(New CSalesOrderHeaderTbl(g_App, eType))
            Case 3, 4, 5
                oEnquiry = m_MemberStoredValHistoryTbl
                sWhere &= " and " & Choose(nTabIndex - 2, "a.StoredScoreQty<>0", "a.StoredScoreQty<0", "a.StoredValueAmount<>0").ToString
            Case 8
                oEnquiry = New CMemberCallInHistoryTbl(g_App, m_MemberRecord, True)
            Case Else
                oEnquiry = New CMemberInvestHistoryEnquiry(New CMemberInvestHistoryTbl(g_App), If(nTabIndex = 10, lbeSalesOrderType.eMemberExchange, lbeSalesOrderType.eCardRenew))
        End Select
        oEnquiry.TableAlias = "a"
        oEnquiry.UserFilterWhere = sWhere
        CType(GetCtlDataNavigate(nTabIndex), CtlDataNavigate).AttachEnquiry(oEnquiry, lbeCheckOpenMode.CheckOpen)
        GetTabPage(nTabIndex).Tag = "1"
        Return True
    End Function
End Class
