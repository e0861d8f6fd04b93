Imports VIPCardLibrary
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.Order
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio

''' <summary>
''' The tabs of the member report: 0/1 consumption totals per member (by month), 2 member list,
''' 3 members without consumption for N days, 4 members past their cut-off date, 5/6 score
''' changes (6: the deductions, i.e. exchanges), 7 members ranked by score, 8 stored value changes.
''' </summary>
Partial Public Class frmMemberReport
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent
    Implements IFormEnquiryReport

    Public Function GetCurTabIndex() As Integer Implements IFormEnquiryReport.GetCurTabIndex
        Return Me.TabControl1.SelectedIndex
    End Function

    Public Function GetTabPage(ByVal nTabIndex As Integer) As TabPage Implements IFormEnquiryReport.GetTabPage
        Return CType(Choose(nTabIndex + 1, TabPage0, TabPage1, TabPage2, TabPage3, TabPage4, TabPage5, TabPage6, TabPage7, TabPage8), TabPage)
    End Function

    Public Function GetNetGrid(ByVal nTabIndex As Integer) As Object Implements IFormEnquiryReport.GetNetGrid
        Return Choose(nTabIndex + 1, grd0, grd1, grd2, grd3, grd4, grd5, grd6, grd7, grd8)
    End Function

    Public Function GetCtlDataNavigate(ByVal nTabIndex As Integer) As Object Implements IFormEnquiryReport.GetCtlDataNavigate
        Return Choose(nTabIndex + 1, CtlDataNavigate0, CtlDataNavigate1, CtlDataNavigate2, CtlDataNavigate3, CtlDataNavigate4, CtlDataNavigate5, CtlDataNavigate6, CtlDataNavigate7, CtlDataNavigate8)
    End Function

    Public Function GetCtlPrintButtons(ByVal nTabIndex As Integer) As Object Implements IFormEnquiryReport.GetCtlPrintButtons
        Return Choose(nTabIndex + 1, CtlPrintButtons0, CtlPrintButtons1, CtlPrintButtons2, CtlPrintButtons3, CtlPrintButtons4, CtlPrintButtons5, CtlPrintButtons6, CtlPrintButtons7, CtlPrintButtons8)
    End Function

    ''' <summary>Only the tabs with a date period have a date range control.</summary>
    Public Function GetCtlDataRange(ByVal nTabIndex As Integer) As Object Implements IFormEnquiryReport.GetCtlDataRange
        Select Case nTabIndex
            Case 0 : Return CtlDateRange0
            Case 1 : Return CtlDateRange1
            Case 5 : Return CtlDateRange5
            Case 6 : Return CtlDateRange6
            Case 8 : Return CtlDateRange8
        End Select
        Return Nothing
    End Function

    Private Sub GetDateFromToCtls(ByVal nTabIndex As Integer, ByRef oDateFrom As CtlTextEditor, ByRef oDateTo As CtlTextEditor)
        Select Case nTabIndex
            Case 0 : oDateFrom = txtOrderDateFrom : oDateTo = txtOrderDateTo
            Case 1 : oDateFrom = txtOrderDateFrom1 : oDateTo = txtOrderDateTo1
            Case 5 : oDateFrom = txtStoredDateFrom5 : oDateTo = txtStoredDateTo5
            Case 6 : oDateFrom = txtOrderDateFrom6 : oDateTo = txtOrderDateTo6
            Case 8 : oDateFrom = txtStoredDateFrom8 : oDateTo = txtStoredDateTo8
            Case Else : oDateFrom = Nothing : oDateTo = Nothing
        End Select
    End Sub

    Private Sub OnClickMonthRangeButton(ByVal sender As Object, ByVal nYearID As Integer, ByVal nMonthID As Integer)
        Dim oDateFrom As CtlTextEditor = Nothing
        Dim oDateTo As CtlTextEditor = Nothing
        GetDateFromToCtls(GetCurTabIndex, oDateFrom, oDateTo)
        If oDateFrom IsNot Nothing Then
            oDateFrom.EditorValue = VIPCardLibrary.Sys.CPerioTbl.gMonthStart(nYearID, nMonthID)
            oDateTo.EditorValue = VIPCardLibrary.Sys.CPerioTbl.gMonthEnd(nYearID, nMonthID)
            oDateFrom.Enabled = False
            oDateTo.Enabled = False
        End If
    End Sub

    Public Function GetEnquiry(ByVal nTabIndex As Integer) As IEnquiry Implements IFormEnquiryReport.GetEnquiry
        Return CType(GetCtlDataNavigate(nTabIndex), CtlDataNavigate).GetCurEnquiry
    End Function

    Private Function pDateWhere(ByVal nTabIndex As Integer, ByVal sColumn As String) As String
        Dim oFrom As CtlTextEditor = Nothing
        Dim oTo As CtlTextEditor = Nothing
        GetDateFromToCtls(nTabIndex, oFrom, oTo)
        Return "(" & sColumn & " between " & g_App.DB.AddC(CFormat.GetEnquiryStartDate(CDate(oFrom.EditorValue))) _
            & " and " & g_App.DB.AddC(CFormat.GetEnquiryEndDate(CDate(oTo.EditorValue))) & ")"
    End Function

    ''' <summary>Card number, name or mobile of the member under the given alias.</summary>
    Private Function pCardWhere(ByVal oEditor As CtlTextEditor, ByVal sAlias As String) As String
        If oEditor.ValueIsEmpty Then Return ""
        Dim s As String = CStr(oEditor.EditorValue)
        Return "(" & sAlias & ".CardNo like " & g_App.DB.AddCLike(s) & " or " & sAlias & ".MemberName like " & g_App.DB.AddNC(s) _
            & " or " & sAlias & ".MobilePhoneNo like " & g_App.DB.AddCLike(s) & ")"
    End Function

    Private Function pShopWhere(ByVal oEditor As CtlTextEditor, ByVal sAlias As String) As String
        Dim nShopID As Integer = m_ShopComboBoxItems.GetKey(CStr(oEditor.EditorValue))
        If nShopID > 0 Then Return sAlias & ".ShopID=" & nShopID
        Return ""
    End Function

    Private Function pGradeWhere(ByVal oEditor As CtlTextEditor, ByVal sAlias As String) As String
        Dim nKey As Integer = m_GradeCombBoxItems.GetKey(CStr(oEditor.EditorValue))
        If nKey > 0 Then Return sAlias & ".MemberGradeID=" & nKey
        Return ""
    End Function

    Public Function GetUserFilterWhere(ByVal nTabIndex As Integer) As String Implements IFormEnquiryReport.GetUserFilterWhere
        Dim t As TTableBase = m_SalesOrderHeaderTbl
        Dim s As String = ""
        Select Case nTabIndex
            Case 0, 1
                Dim oShop As CtlTextEditor = If(nTabIndex = 0, txtShopID, txtShopID1)
                s = pDateWhere(nTabIndex, "a.OrderDate")
                s = t.MergeWhere_And(s, pGradeWhere(If(nTabIndex = 0, txtMemberGrade, txtMemberGrade1), "m"))
                s = t.MergeWhere_And(s, pCardWhere(If(nTabIndex = 0, txtCardNo, txtCardNo1), "m"))
                s = t.MergeWhere_And(s, pShopWhere(oShop, "a"))
            Case 2
                s = t.MergeWhere_And(pShopWhere(txtShopID2, "a"), pCardWhere(txtCardNo2, "a"))
            Case 3
                s = pShopWhere(txtShopID3, "a")
                If IsNumeric(txtNoConsumedDays3.EditorValue) Then
                    s = t.MergeWhere_And(s, "(b.LastConsumedDate is null or b.LastConsumedDate<" & _
                        g_App.DB.AddC(CFormat.GetEnquiryStartDate(Today.AddDays(-CInt(txtNoConsumedDays3.EditorValue)))) & ")")
                End If
            Case 4
                s = pShopWhere(txtShopID4, "a")
                Dim dt As Date = Today
                If IsDate(txtCutOffDateLtd4.EditorValue) Then dt = CDate(txtCutOffDateLtd4.EditorValue)
                s = t.MergeWhere_And(s, "a.Cut_Off_Date<=" & g_App.DB.AddC(CFormat.GetEnquiryEndDate(dt)))
            Case 5, 6, 8
                Dim oShop As CtlTextEditor = CType(Choose(nTabIndex - 4, txtShopID5, txtShopID6, Nothing, txtShopID8), CtlTextEditor)
                Dim oCard As CtlTextEditor = CType(Choose(nTabIndex - 4, txtCardNo5, txtCardNo6, Nothing, txtCardNo8), CtlTextEditor)
                s = "a.RegisterID=" & g_App.RegisterID & " and a.DeleteFlag=0"
                s = t.MergeWhere_And(s, pDateWhere(nTabIndex, "a.StoredDate"))
                s = t.MergeWhere_And(s, pShopWhere(oShop, "a"))
                Dim sMember As String = pCardWhere(oCard, "m")
                If nTabIndex = 8 Then
                    s = t.MergeWhere_And(s, "a.StoredValueAmount<>0")
                    sMember = t.MergeWhere_And(sMember, pGradeWhere(txtMemberGrade8, "m"))
                    If Not txtStoredAmountOp8.ValueIsEmpty AndAlso IsNumeric(txtStoredAmount8.EditorValue) Then
                        s = t.MergeWhere_And(s, "a.StoredValueAmount" & CStr(txtStoredAmountOp8.EditorValue) & CDbl(txtStoredAmount8.EditorValue))
                    End If
                ElseIf nTabIndex = 6 Then
                    s = t.MergeWhere_And(s, "a.StoredScoreQty<0")
                Else
                    s = t.MergeWhere_And(s, "a.StoredScoreQty<>0")
                End If
                If sMember <> "" Then s = t.MergeWhere_And(s, "a.MemberID in (select m.MemberID from Sales_Member m where " & sMember & ")")
        End Select
        Return s
    End Function

    ''' <summary>
    ''' Builds a tab's enquiry on its first visit only (the tab page's Tag becomes "1"), as
    ''' frmPurchReport does.
    ''' </summary>
    Public Function ExecEnquiry(ByVal nTabIndex As Integer) As Boolean
        If GetTabPage(nTabIndex).Tag = "1" Then
            Return False
        End If
        ReadLastSettingValues(nTabIndex)
        Dim grd As NetGrid = CType(GetNetGrid(nTabIndex), NetGrid)
        CGridFormat.InitNetGrid(grd)
        Dim oEnquiry As TTableBase
        Select Case nTabIndex
            Case 0
                oEnquiry = New CMemberTotalEnquiry(m_SalesOrderHeaderTbl, GetGroupByOption(nTabIndex))
            Case 1
                oEnquiry = New CMemberTotalByMonthEnquiry(m_SalesOrderHeaderTbl, GetGroupByOption(nTabIndex))
            Case 5, 6, 8
                oEnquiry = New CMemberStoredValHistoryTbl(g_App, Nothing, Nothing)
                oEnquiry.Fields("MemberID").ShowInGrid = True
                oEnquiry.Fields("MemberID").ComboBoxFillItems = New TIntKeyValueList
            Case Else
                Dim oMember As New CMemberMainEnquiry(m_MemberTbl)
                If nTabIndex = 7 Then oMember.UserOrderBySegment = "b.StoredScoreQty desc"
                oEnquiry = oMember
        End Select
        oEnquiry.UserFilterWhere = GetUserFilterWhere(nTabIndex)
        CType(GetCtlDataNavigate(nTabIndex), CtlDataNavigate).AttachEnquiry(oEnquiry, lbeCheckOpenMode.CheckOpen)
        GetTabPage(nTabIndex).Tag = "1"
        Return True
    End Function

    Public Sub AfterFillGrid(ByVal nTabIndex As Integer) Implements IFormEnquiryReport.AfterFillGrid
        Dim grd As NetGrid = CType(GetNetGrid(nTabIndex), NetGrid)
        If grd.Rows.Count < 1 OrElse grd.Columns.Count < 1 Then Exit Sub
        Select Case nTabIndex
            Case 0, 1
                grd.ColumnFooters.Text("CardNo") = "合计："
                For Each sName As String In New String() {"OrderCount", "TotalAmountDiscount", "StoredValueAmount", "StoredScoreQty"}
                    grd.ColumnFooters.Text(sName) = CFormat.FormatNumber1(grd.Columns(sName).CalcTotalVal)
                Next
                If grd.Rows.Count < 10000 Then grd.MergeColumnsAutomatically("CardNo", "MemberName")
            Case 5, 6, 8
                grd.ColumnFooters.Text("ReasonID") = "合计："
                grd.ColumnFooters.Text("StoredValueAmount") = CFormat.FormatNumber1(grd.Columns("StoredValueAmount").CalcTotalVal)
                grd.ColumnFooters.Text("StoredScoreQty") = CFormat.FormatNumber1(grd.Columns("StoredScoreQty").CalcTotalVal)
        End Select
    End Sub

    Public Function ExportToExcel(ByVal nTabIndex As Integer) As Boolean Implements IFormEnquiryReport.ExportToExcel
        g_App.GridOP.ExportGridToExcel(CType(GetNetGrid(nTabIndex), NetGrid), True)
        Return True
    End Function

    Public Sub ShowPreviewForm(ByVal nTabIndex As Integer) Implements IFormEnquiryReport.ShowPreviewForm
        Printing.RptGridPrint.ShowPreview(Me, nTabIndex)
    End Sub

    Public Sub ReadLastSettingValues(ByVal nTabIndex As Integer) Implements IFormEnquiryReport.ReadLastSettingValues
        If m_ShopComboBoxItems Is Nothing Then m_ShopComboBoxItems = g_App.UserShopComboBoxFillItems(False)
        If m_GradeCombBoxItems Is Nothing Then m_GradeCombBoxItems = g_App.GradeIDComboBoxFillItems
        If m_GroupByComboItems Is Nothing Then m_GroupByComboItems = CMemberTotalEnquiry.GroupByComboBoxItems
        If m_GroupByMonthComboItems Is Nothing Then m_GroupByMonthComboItems = CMemberTotalByMonthEnquiry.GroupByComboBoxItems
        If m_StoredAmountOpComboItems Is Nothing Then
            m_StoredAmountOpComboItems = New TIntKeyValueList(TIntKeyValueList.SortByMode.ByKey, False)
            m_StoredAmountOpComboItems.Add(0, ">=", "")
            m_StoredAmountOpComboItems.Add(1, "<=", "")
            m_StoredAmountOpComboItems.Add(2, "=", "")
        End If
        If m_MonthKeyList Is Nothing Then m_MonthKeyList = g_App.ObjectManager.GetHistoryMonths(12)
        Dim dr As CtlDateRange = CType(GetCtlDataRange(nTabIndex), CtlDateRange)
        If dr IsNot Nothing Then
            dr.AddMonths(m_MonthKeyList)
            dr.CurMonthKey = g_App.ObjectManager.GetCurMonthKey
            Dim oFrom As CtlTextEditor = Nothing
            Dim oTo As CtlTextEditor = Nothing
            GetDateFromToCtls(nTabIndex, oFrom, oTo)
            oFrom.EditorValue = CFormat.GetEnquiryStartDate(g_App.CurPerio.PeriodStart)
            oTo.EditorValue = CFormat.GetEnquiryEndDate(g_App.CurPerio.PeriodEnd)
        End If
        CType(GetNetGrid(nTabIndex), NetGrid).ColumnFooters.Visible = True
        Select Case nTabIndex
            Case 0
                m_ShopComboBoxItems.FillComboBox(txtShopID, True)
                m_GradeCombBoxItems.FillComboBox(txtMemberGrade, True)
                m_GroupByComboItems.FillComboBox(txtGroupBy, False)
            Case 1
                m_ShopComboBoxItems.FillComboBox(txtShopID1, True)
                m_GradeCombBoxItems.FillComboBox(txtMemberGrade1, True)
                m_GroupByMonthComboItems.FillComboBox(txtGroupBy1, False)
            Case 2 : m_ShopComboBoxItems.FillComboBox(txtShopID2, True)
            Case 3
                m_ShopComboBoxItems.FillComboBox(txtShopID3, True)
                txtNoConsumedDays3.EditorValue = "90"
            Case 4
                m_ShopComboBoxItems.FillComboBox(txtShopID4, True)
                txtCutOffDateLtd4.EditorValue = Today
            Case 5 : m_ShopComboBoxItems.FillComboBox(txtShopID5, True)
            Case 6 : m_ShopComboBoxItems.FillComboBox(txtShopID6, True)
            Case 8
                m_ShopComboBoxItems.FillComboBox(txtShopID8, True)
                m_GradeCombBoxItems.FillComboBox(txtMemberGrade8, True)
                m_StoredAmountOpComboItems.FillComboBox(txtStoredAmountOp8, False)
        End Select
    End Sub

    Public Sub SaveSettingValues(ByVal nTabIndex As Integer) Implements IFormEnquiryReport.SaveSettingValues
    End Sub
End Class
