' Builds the SQL filter text for each of the five report tabs and, once a tab's grid is filled,
' writes its footer totals and merges repeated product cells. GetUserFilterWhere reads the filter
' editors of one tab. It always starts from that tab's order-date range and then ANDs in optional
' conditions through MergeWhere_And, with the two private helpers supplying the card/member and
' product conditions. Callers use GetCurTabIndex and GetEnquiry to pick a tab and its enquiry, and
' call AfterFillGrid after the grid for that tab has been filled. The table aliases a, b, c, d and
' m in the filter text must match the aliases in each tab's enquiry SQL.
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio
Partial Public Class frmConsumeReport
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent
    Implements VIPCardLibrary.IFormEnquiryReport

    ''' <summary>
    ''' Tabs 0 to 4 each begin with a date range, so their result is never empty; any other index
    ''' returns "". Optional conditions are added only when an editor holds a value or a combo key
    ''' is greater than 0.
    ''' </summary>
    Public Function GetUserFilterWhere(ByVal nTabIndex As Integer) As String Implements VIPCardLibrary.IFormEnquiryReport.GetUserFilterWhere
        Dim sWhere As String = ""
        Dim nKey As Integer = 0
        Dim nShopID As Integer = 0
        Dim oStartDateCtlTextEditor As CtlTextEditor = Nothing
        Dim oEndDateCtlTextEditor As CtlTextEditor = Nothing

        ' The editors returned here are not used below; each case reads its own tab's date editors
        ' by name.
        Me.GetDateFromToCtls(nTabIndex, oStartDateCtlTextEditor, oEndDateCtlTextEditor)
        Select Case nTabIndex
            Case 0
                ' The From and To values pass through GetEnquiryStartDate and GetEnquiryEndDate,
                ' then through AddC, producing text of the form "(a.OrderDate between<start> and
                ' <end>)".
                sWhere = "(a.OrderDate between" & g_App.DB.AddC( _
                    VIPCardLibrary.CFormat.GetEnquiryStartDate(txtOrderDateFrom.EditorValue)) _
                    & " and  " & g_App.DB.AddC( _
                    VIPCardLibrary.CFormat.GetEnquiryEndDate(txtOrderDateTo.EditorValue)) & ")"
                ' The grade combo maps its displayed text to a key; a key of 0 or less means no
                ' grade was chosen, so no MemberGradeID condition is added.
                nKey = m_GradeCombBoxItems.GetKey(CStr(txtMemberGrade.EditorValue))
                If nKey > 0 Then sWhere = m_SalesOrderHeaderTbl.MergeWhere_And(sWhere, "b.MemberGradeID=" & nKey)
                ' The card editor's text is matched against card number, member name and mobile
                ' number, not card number alone.
                If Not txtCardNo.ValueIsEmpty Then sWhere = m_SalesOrderHeaderTbl.MergeWhere_And(sWhere, Me.pGetCardNoUserWhere(txtCardNo))
                If Not txtOrderNumber.ValueIsEmpty Then sWhere = m_SalesOrderHeaderTbl.MergeWhere_And( _
                sWhere, "a.OrderNumber=" & g_App.DB.AddC(CStr(txtOrderNumber.EditorValue)))
                ' The shop combo follows the same rule: only a key greater than 0 adds an a.ShopID
                ' condition.
                nShopID = m_ShopComboBoxItems.GetKey(CStr(txtShopID.EditorValue))
                If nShopID > 0 Then sWhere = m_SalesOrderHeaderTbl.MergeWhere_And(sWhere, "a.ShopID=" & nShopID)

            ' Tab 1 applies the same filters as tab 0, but reads its own editors with the suffix
            ' 1.
            Case 1
                sWhere = "(a.OrderDate between" & g_App.DB.AddC( _
                    VIPCardLibrary.CFormat.GetEnquiryStartDate(txtOrderDateFrom1.EditorValue)) _
                    & " and  " & g_App.DB.AddC( _
                    VIPCardLibrary.CFormat.GetEnquiryEndDate(txtOrderDateTo1.EditorValue)) & ")"

                nKey = m_GradeCombBoxItems.GetKey(CStr(txtMemberGrade1.EditorValue))
                If nKey > 0 Then sWhere = m_SalesOrderHeaderTbl.MergeWhere_And(sWhere, "b.MemberGradeID=" & nKey)
                If Not txtCardNo1.ValueIsEmpty Then sWhere = m_SalesOrderHeaderTbl.MergeWhere_And(sWhere, Me.pGetCardNoUserWhere(txtCardNo1))
                If Not txtOrderNumber1.ValueIsEmpty Then sWhere = m_SalesOrderHeaderTbl.MergeWhere_And( _
                    sWhere, "a.OrderNumber=" & g_App.DB.AddC(CStr(txtOrderNumber1.EditorValue)))
                nShopID = m_ShopComboBoxItems.GetKey(CStr(txtShopID1.EditorValue))
                If nShopID > 0 Then sWhere = m_SalesOrderHeaderTbl.MergeWhere_And(sWhere, "a.ShopID=" & nShopID)

            ' Tabs 2 and 3 match the card number exactly on alias m and filter products on alias
            ' c.
            Case 2
                sWhere = "(a.OrderDate between" & g_App.DB.AddC( _
                    VIPCardLibrary.CFormat.GetEnquiryStartDate(txtOrderDateFrom2.EditorValue)) _
                    & " and  " & g_App.DB.AddC( _
                    VIPCardLibrary.CFormat.GetEnquiryEndDate(txtOrderDateTo2.EditorValue)) & ")"

                If Not txtCardNo2.ValueIsEmpty Then sWhere = m_SalesOrderHeaderTbl.MergeWhere_And(sWhere, "m.CardNo=" & g_App.DB.AddC(txtCardNo2.EditorValue))
                If Not txtProductFrom2.ValueIsEmpty Then sWhere = m_SalesOrderHeaderTbl.MergeWhere_And(sWhere, Me.pGetProductUserWhere(txtProductFrom2, "c"))
                nShopID = m_ShopComboBoxItems.GetKey(CStr(txtShopID2.EditorValue))
                If nShopID > 0 Then sWhere = m_SalesOrderHeaderTbl.MergeWhere_And(sWhere, "a.ShopID=" & nShopID)

            Case 3
                sWhere = "(a.OrderDate between" & g_App.DB.AddC( _
                    VIPCardLibrary.CFormat.GetEnquiryStartDate(txtOrderDateFrom3.EditorValue)) _
                    & " and  " & g_App.DB.AddC( _
                    VIPCardLibrary.CFormat.GetEnquiryEndDate(txtOrderDateTo3.EditorValue)) & ")"

                If Not txtCardNo3.ValueIsEmpty Then sWhere = m_SalesOrderHeaderTbl.MergeWhere_And(sWhere, "m.CardNo=" & g_App.DB.AddC(txtCardNo3.EditorValue))
                If Not txtProductFrom3.ValueIsEmpty Then sWhere = m_SalesOrderHeaderTbl.MergeWhere_And(sWhere, Me.pGetProductUserWhere(txtProductFrom3, "c"))
                nShopID = m_ShopComboBoxItems.GetKey(CStr(txtShopID3.EditorValue))
                If nShopID > 0 Then sWhere = m_SalesOrderHeaderTbl.MergeWhere_And(sWhere, "a.ShopID=" & nShopID)

            ' Tab 4 puts the card number on alias b and products on alias d, so its enquiry joins
            ' its tables under different aliases from tabs 2 and 3.
            Case 4
                sWhere = "(a.OrderDate between" & g_App.DB.AddC( _
                    VIPCardLibrary.CFormat.GetEnquiryStartDate(txtOrderDateFrom4.EditorValue)) _
                    & " and  " & g_App.DB.AddC( _
                    VIPCardLibrary.CFormat.GetEnquiryEndDate(txtOrderDateTo4.EditorValue)) & ")"

                If Not txtCardNo4.ValueIsEmpty Then sWhere = m_SalesOrderHeaderTbl.MergeWhere_And(sWhere, "b.CardNo=" & g_App.DB.AddC(txtCardNo4.EditorValue))
                If Not txtProductFrom4.ValueIsEmpty Then sWhere = m_SalesOrderHeaderTbl.MergeWhere_And(sWhere, Me.pGetProductUserWhere(txtProductFrom4, "d"))
                nShopID = m_ShopComboBoxItems.GetKey(CStr(txtShopID4.EditorValue))
                If nShopID > 0 Then sWhere = m_SalesOrderHeaderTbl.MergeWhere_And(sWhere, "a.ShopID=" & nShopID)

        End Select
        Return sWhere
    End Function
    ''' <summary>
    ''' Text containing Chinese characters, as judged by IfExistChinaWord, is matched against
    ''' ProductName through AddNC; any other text is matched against ProductCode through AddCLike.
    ''' Empty text yields "", although callers call this only for non-empty editors.
    ''' </summary>
    Private Function pGetProductUserWhere(ByVal oProductTextEditor As lbDataAccessHelper.lbnDataAccess.CtlTextEditor, Optional ByVal sTableAlias As String = "c") As String
        Dim sTmp As String

        sTmp = CStr(oProductTextEditor.EditorValue)
        If Len(sTmp) > 0 Then
            If Not mdlFuncs.IfExistChinaWord(sTmp) Then
                Return sTableAlias + ".ProductCode like " & g_App.DB.AddCLike(sTmp)
            Else
                Return sTableAlias + ".ProductName like " & g_App.DB.AddNC(sTmp)
            End If
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Returns a single parenthesised OR group, or "" when the editor text is empty.
    ''' </summary>
    Private Function pGetCardNoUserWhere(ByVal oCardNoTextEditor As CtlTextEditor) As String
        Dim sTmp As String

        sTmp = CStr(oCardNoTextEditor.EditorValue)
        If Len(sTmp) > 0 Then
            ' The parentheses matter because MergeWhere_And joins conditions with AND. Without
            ' them, "date and A or B or C" would let rows matching B or C escape the date range.
            pGetCardNoUserWhere = "(b.CardNo like " & g_App.DB.AddCLike(sTmp) _
                & " or b.MemberName like " & g_App.DB.AddNC(sTmp) _
                & " or b.MobilePhoneNo like " & g_App.DB.AddCLike(sTmp) & ")"
        Else
            pGetCardNoUserWhere = ""
        End If
    End Function

    Public Function GetCurTabIndex() As Integer Implements VIPCardLibrary.IFormEnquiryReport.GetCurTabIndex
        GetCurTabIndex = Me.TabControl1.SelectedIndex
    End Function
    ''' <summary>
    ''' The control for the tab is cast to CtlDataNavigate, so a control of any other type raises
    ''' InvalidCastException.
    ''' </summary>
    Public Function GetEnquiry(ByVal nTabIndex As Integer) As lbDataAccessHelper.lbnDataAccess.IEnquiry Implements VIPCardLibrary.IFormEnquiryReport.GetEnquiry
        Return CType(Me.GetCtlDataNavigate(nTabIndex), lbDataAccessHelper.lbnDataAccess.CtlDataNavigate).GetCurEnquiry
    End Function

    Public Sub AfterFillGrid(ByVal nTabIndex As Integer) Implements VIPCardLibrary.IFormEnquiryReport.AfterFillGrid
        Dim oNetGrid As NetGrid = Me.GetNetGrid(nTabIndex)
        ' A grid with no rows or no columns gives 1 and returns at once, so footers are written
        ' only when there is data.
        Dim nLoop As Integer = If(oNetGrid.Rows.Count < 1 OrElse oNetGrid.Columns.Count < 1, 1, 0)

        If nLoop Then Exit Sub

        Select Case nTabIndex
            Case 0
                With oNetGrid
                    ' The first column of tab 0's footer holds the totals label; the payment
                    ' columns get formatted sums.
                    .ColumnFooters.Text("OrderDate") = "合计："
                    .ColumnFooters.Text("Payment_StoredVal") = VIPCardLibrary.CFormat.FormatNumber1(.Columns("Payment_StoredVal").CalcTotalVal())
                    .ColumnFooters.Text("Payment_Cash") = VIPCardLibrary.CFormat.FormatNumber1(.Columns("Payment_Cash").CalcTotalVal())
                    .ColumnFooters.Text("Payment_BankCard") = VIPCardLibrary.CFormat.FormatNumber1(.Columns("Payment_BankCard").CalcTotalVal())
                    .ColumnFooters.Text("Payment_ReplaceMoney") = VIPCardLibrary.CFormat.FormatNumber1(.Columns("Payment_ReplaceMoney").CalcTotalVal())
                    .ColumnFooters.Text("Payment_Other") = VIPCardLibrary.CFormat.FormatNumber1(.Columns("Payment_Other").CalcTotalVal())
                End With

            Case 1
                With oNetGrid
                    .ColumnFooters.Text("MemberGradeID") = "合计："
                    .ColumnFooters.Text("TotalQtyOrdered") = VIPCardLibrary.CFormat.FormatNumber1(.Columns("TotalQtyOrdered").CalcTotalVal())
                End With

            Case 2, 3
                With oNetGrid
                    .ColumnFooters.Text("ProductName") = "合计："
                    ' The quantity total is written without FormatNumber1, while the amount total
                    ' below is formatted.
                    .ColumnFooters.Text("QtyOrdered") = .Columns("QtyOrdered").CalcTotalVal()
                    .ColumnFooters.Text("LineAmountDiscount") = VIPCardLibrary.CFormat.FormatNumber1( _
                        .Columns("LineAmountDiscount").CalcTotalVal())
                    ' Cell merging and full-row selection are applied only to grids with fewer
                    ' than 10000 rows.
                    If .Rows.Count < 10000 Then
                        ' YearID and MonthID are merged only when the grid has a YearID column;
                        ' otherwise only the product columns are merged.
                        If .Columns.Contains("YearID") Then
                            .MergeColumnsAutomatically( _
                            "ProductCode", "ProductName", "YearID", "MonthID")
                        Else
                            .MergeColumnsAutomatically( _
                            "ProductCode", "ProductName")
                        End If
                        .SelectionManager.SelectionMode = beldeLio.Enums.NetGridSelectionMode.FullRowSelect
                        .SelectionManager.Focus.Weight = beldeLio.elriRel.Border.LineWeight.Medium
                        .SelectionManager.Focus.Color = Color.Black
                    End If
                End With
        End Select
        ' For tabs 2 and 3, a second merge pass chooses its columns from the tab's group-by
        ' option; other options keep the merge made above.
        If oNetGrid.Rows.Count < 10000 Then
            If nTabIndex = 2 Then
                ' Tab 2's option is read as the CSalesTotalEnquiry enum, and tab 3's below as the
                ' CSalesTotalByMonthEnquiry enum.
                Select Case CType(Me.GetGroupByOption(nTabIndex), VIPCardLibrary.Sales.Order.CSalesTotalEnquiry.lbeGroupByOption)
                    Case VIPCardLibrary.Sales.Order.CSalesTotalEnquiry.lbeGroupByOption.eProduct
                        oNetGrid.MergeColumnsAutomatically("ProductCode", "ProductName")
                    Case VIPCardLibrary.Sales.Order.CSalesTotalEnquiry.lbeGroupByOption.eProductByDate
                        If oNetGrid.Columns.Contains("YearID") Then
                            oNetGrid.MergeColumnsAutomatically("ProductCode", "ProductName", "YearID", "MonthID")
                        Else
                            oNetGrid.MergeColumnsAutomatically("ProductCode", "ProductName")
                        End If
                End Select
            ElseIf nTabIndex = 3 Then
                Select Case CType(Me.GetGroupByOption(nTabIndex), VIPCardLibrary.Sales.Order.CSalesTotalByMonthEnquiry.lbeGroupByOption)
                    Case VIPCardLibrary.Sales.Order.CSalesTotalByMonthEnquiry.lbeGroupByOption.eProduct
                        oNetGrid.MergeColumnsAutomatically("ProductCode", "ProductName")
                    Case VIPCardLibrary.Sales.Order.CSalesTotalByMonthEnquiry.lbeGroupByOption.eProductByDate
                        ' Unlike tab 2, this branch does not check for a YearID column before
                        ' merging YearID and MonthID.
                        oNetGrid.MergeColumnsAutomatically("ProductCode", "ProductName", "YearID", "MonthID")
                End Select
            End If
        End If
    End Sub
End Class
