' Builds the SQL filter text and the after-fill grid formatting for a four-tab purchase order
' report, through the methods of the enquiry-report interface. GetUserFilterWhere reads the active
' tab's date range and filter controls. It starts from an OrderDate range clause and appends each
' filled-in condition with MergeWhere_And. GetEnquiry and AfterFillGrid take the same tab index to
' pick that tab's navigator and grid, then add footer totals and merge repeated cells on the two
' summary tabs. The event handlers keep the quantity boxes numeric, so the filter can use their
' text directly.
Imports lbDataAccessHelper.lbnDataAccess

Imports beldeLio

Imports VIPCardLibrary


Partial Class frmPurchReport
  Inherits WeifenLuo.WinFormsUI.Docking.DockContent
  Implements IFormEnquiryReport

#Region " 成员变量 "

  '下拉框项目

#End Region

#Region " IFormEnquiryReport 方法 "

  ''' <summary>
  ''' Each of tabs 0 to 3 starts from a non-empty OrderDate between clause, so the result for those
  ''' tabs is never empty; any other index returns "". Later conditions are joined with
  ''' MergeWhere_And. For example, tab 1 with shop key 5 and vendor key 0 yields the date clause
  ''' plus a.ShopID=5 only.
  ''' </summary>
  Public Function GetUserFilterWhere(ByVal nTabIndex As Integer) As String Implements VIPCardLibrary.IFormEnquiryReport.GetUserFilterWhere

    Dim sWhere As String = ""
    Dim nVendorID As Integer = 0
    Dim nShopID As Integer = 0
    Dim sOpCode As String = ""

    Dim oStartCrl As CtlTextEditor = Nothing
    Dim oEndCtl As CtlTextEditor = Nothing

    ' Every case converts both editors' EditorValue with CDate, so the editors obtained here must
    ' be set for tabs 0 to 3.
    GetDateFromToCtls(nTabIndex, oStartCrl, oEndCtl)

    Select Case nTabIndex

      Case 0

        sWhere = "(a.OrderDate between" & g_App.DB.AddC(CFormat.GetEnquiryStartDate(CDate(oStartCrl.EditorValue))) _
            & " and  " & g_App.DB.AddC(CFormat.GetEnquiryEndDate(CDate(oEndCtl.EditorValue))) & ")"

        ' The quantity condition is added only when an operator is chosen and the quantity is
        ' non-empty numeric text. The operator and the number are joined directly; for example, an
        ' operator ">=" and a quantity "10" give a.TotalQtyOrdered>=10.
        If Not Me.txtQtyOrderedOP.ValueIsEmpty() _
          AndAlso (Len(Me.txtQtyOrdered.EditorValue) > 0) _
          AndAlso IsNumeric(Me.txtQtyOrdered.EditorValue) Then

          sOpCode = Me.txtQtyOrderedOP.EditorValue

          sWhere = m_PurchOrderHeaderTbl.MergeWhere_And(sWhere, "a.TotalQtyOrdered" & sOpCode & Me.txtQtyOrdered.EditorValue)

        End If

        ' Order number is an exact match, passed through AddC rather than joined raw.
        If Not Me.txtOrderNumber.ValueIsEmpty() Then
          sWhere = m_PurchOrderHeaderTbl.MergeWhere_And(sWhere, "a.OrderNumber=" & g_App.DB.AddC(CStr(Me.txtOrderNumber.EditorValue)))
        End If

        ' GetKey maps the combo's shown text to an ID. Only a key above zero adds a shop
        ' condition, so a key of zero leaves all shops included.
        nShopID = m_ShopComboBoxItems.GetKey(Me.txtAdjustInShopID.EditorValue)
        If nShopID > 0 Then
          sWhere = m_PurchOrderHeaderTbl.MergeWhere_And(sWhere, "a.ShopID=" & nShopID)
        End If

      Case 1

        sWhere = "(a.OrderDate between" & g_App.DB.AddC(CFormat.GetEnquiryStartDate(CDate(oStartCrl.EditorValue))) _
            & " and  " & g_App.DB.AddC(CFormat.GetEnquiryEndDate(CDate(oEndCtl.EditorValue))) & ")"

        If Not Me.txtQtyOrderedOP1.ValueIsEmpty() _
          AndAlso (Len(Me.txtQtyOrdered1.EditorValue) > 0) _
          AndAlso IsNumeric(Me.txtQtyOrdered1.EditorValue) Then

          sOpCode = Me.txtQtyOrderedOP1.EditorValue

          sWhere = m_PurchOrderHeaderTbl.MergeWhere_And(sWhere, "a.TotalQtyOrdered" & sOpCode & Me.txtQtyOrdered1.EditorValue)

        End If

        If Not Me.txtOrderNumber1.ValueIsEmpty() Then
          sWhere = m_PurchOrderHeaderTbl.MergeWhere_And(sWhere, "a.OrderNumber=" & g_App.DB.AddC(CStr(Me.txtOrderNumber1.EditorValue)))
        End If

        nShopID = m_ShopComboBoxItems.GetKey(Me.txtShopID1.EditorValue)
        If nShopID > 0 Then
          sWhere = m_PurchOrderHeaderTbl.MergeWhere_And(sWhere, "a.ShopID=" & nShopID)
        End If

        ' Vendor filtering exists on tabs 1, 2 and 3; tab 0 has no vendor control.
        nVendorID = m_VendorComboItems.GetKey(Me.txtVendorID1.EditorValue)
        If nVendorID > 0 Then
          sWhere = m_PurchOrderHeaderTbl.MergeWhere_And(sWhere, "a.VendorID=" & nVendorID)
        End If

      Case 2

        sWhere = "(a.OrderDate between" & g_App.DB.AddC(CFormat.GetEnquiryStartDate(CDate(oStartCrl.EditorValue))) _
            & " and  " & g_App.DB.AddC(CFormat.GetEnquiryEndDate(CDate(oEndCtl.EditorValue))) & ")"

        nShopID = m_ShopComboBoxItems.GetKey(Me.txtShopID2.EditorValue)
        If nShopID > 0 Then
          sWhere = m_PurchOrderHeaderTbl.MergeWhere_And(sWhere, "a.ShopID=" & nShopID)
        End If

        ' The product condition refers to alias c, whereas the other conditions use alias a, so
        ' the enquiry behind tabs 2 and 3 must expose that alias.
        If Not Me.txtProductFrom2.ValueIsEmpty() Then
          sWhere = m_PurchOrderHeaderTbl.MergeWhere_And(sWhere, pGetProductUserWhere(Me.txtProductFrom2))
        End If

        nVendorID = m_VendorComboItems.GetKey(Me.txtVendorID2.EditorValue)
        If nVendorID > 0 Then
          sWhere = m_PurchOrderHeaderTbl.MergeWhere_And(sWhere, "a.VendorID=" & nVendorID)
        End If

      Case 3

        sWhere = "(a.OrderDate between" & g_App.DB.AddC(CFormat.GetEnquiryStartDate(CDate(oStartCrl.EditorValue))) _
           & " and  " & g_App.DB.AddC(CFormat.GetEnquiryEndDate(CDate(oEndCtl.EditorValue))) & ")"

        nShopID = m_ShopComboBoxItems.GetKey(Me.txtShopID3.EditorValue)
        If nShopID > 0 Then
          sWhere = m_PurchOrderHeaderTbl.MergeWhere_And(sWhere, "a.ShopID=" & nShopID)
        End If

        If Not Me.txtProductFrom3.ValueIsEmpty() Then
          sWhere = m_PurchOrderHeaderTbl.MergeWhere_And(sWhere, pGetProductUserWhere(Me.txtProductFrom3))
        End If

        nVendorID = m_VendorComboItems.GetKey(Me.txtVendorID3.EditorValue)
        If nVendorID > 0 Then
          sWhere = m_PurchOrderHeaderTbl.MergeWhere_And(sWhere, "a.VendorID=" & nVendorID)
        End If

    End Select

    Return sWhere

  End Function

  Private Function pGetProductUserWhere(ByVal oProductTextEditor As CtlTextEditor) As String

    Dim sValue As String

    sValue = oProductTextEditor.EditorValue

    ' The product text is matched against either the code or the name. The code uses AddCLike and
    ' the name uses AddNC with % on both sides.
    Return "(c.ProductCode like " & g_App.DB.AddCLike(sValue) _
      & " or c.ProductName like " & g_App.DB.AddNC("%" & sValue & "%") _
      & ")"

  End Function

  ''' <summary>
  ''' The selected tab of TabControl1 is the index that callers pass back as nTabIndex to the other
  ''' interface methods.
  ''' </summary>
  Public Function GetCurTabIndex() As Integer Implements VIPCardLibrary.IFormEnquiryReport.GetCurTabIndex
    Return Me.TabControl1.SelectedIndex
  End Function

  'nTabIndex:这个参数仅仅在一个基本表不能够根据 TabControl 确定当前的数据源时才使用
  Public Function GetEnquiry(ByVal nTabIndex As Integer) As lbDataAccessHelper.lbnDataAccess.IEnquiry Implements VIPCardLibrary.IFormEnquiryReport.GetEnquiry
    Dim odaNav As CtlDataNavigate

    ' The tab's navigator holds the enquiry object currently used to fill that tab's grid.
    odaNav = GetCtlDataNavigate(nTabIndex)
    Return odaNav.GetCurEnquiry

  End Function

  'Fill完网格数据以后的处理,可以计算合计、合并网格列
  Public Sub AfterFillGrid(ByVal nTabIndex As Integer) Implements VIPCardLibrary.IFormEnquiryReport.AfterFillGrid

    Dim oNetGrid As NetGrid

    oNetGrid = GetNetGrid(nTabIndex)

    ' A grid with no rows or no columns has nothing to total or merge, so the method returns
    ' before touching footers.
    If oNetGrid.Rows.Count < 1 OrElse oNetGrid.Columns.Count < 1 Then
      Exit Sub
    End If

    Select Case nTabIndex

      Case 0

      Case 1

      ' Only the two summary tabs get footers: a label under ProductName, the raw quantity total,
      ' and the line total formatted by FormatNumber1. Tabs 0 and 1 fall through with no footer.
      Case 2, 3
        oNetGrid.ColumnFooters.Text("ProductName") = "合计："
        oNetGrid.ColumnFooters.Text("QtyOrdered") = oNetGrid.Columns("QtyOrdered").CalcTotalVal
        oNetGrid.ColumnFooters.Text("LineTotal") = CFormat.FormatNumber1(oNetGrid.Columns("LineTotal").CalcTotalVal)

    End Select


    ' Grids of 10000 rows or more skip cell merging, but the footers set above still remain.
    If oNetGrid.Rows.Count >= 10000 Then
      Exit Sub
    End If

    '将分组相同的数据项合并成为一行
    If nTabIndex = 2 Then
      ' Each summary tab has its own group-by enum, so the option is read as tab 2's type here and
      ' as tab 3's type below. Product summary merges code and name; product detail also merges
      ' year and month.
      Dim oGroupByOption As Purchase.CPurchToalEnquiry.lbeGroupByOption = GetGroupByOption(nTabIndex)

      Select Case oGroupByOption
        Case Purchase.CPurchToalEnquiry.lbeGroupByOption.ProductSum

          oNetGrid.MergeColumnsAutomatically("ProductCode", "ProductName")

        Case Purchase.CPurchToalEnquiry.lbeGroupByOption.ProductDetail

          oNetGrid.MergeColumnsAutomatically("ProductCode", "ProductName", "YearID", "MonthID")

      End Select
    ElseIf nTabIndex = 3 Then

      Dim oGroupByOption As Purchase.CPurchTotalByMonthEnquiry.lbeGroupByOption

      oGroupByOption = GetGroupByOption(nTabIndex)

      Select Case oGroupByOption
        Case Purchase.CPurchTotalByMonthEnquiry.lbeGroupByOption.ProductSum

          oNetGrid.MergeColumnsAutomatically("ProductCode", "ProductName")

        Case Purchase.CPurchTotalByMonthEnquiry.lbeGroupByOption.ProductDetail

          oNetGrid.MergeColumnsAutomatically("ProductCode", "ProductName", "YearID", "MonthID")

      End Select

    End If

  End Sub


#End Region

#Region " txtQty... select changed事件处理函数 "

  ''' <summary>
  ''' Picking an operator while the quantity is empty sets the quantity to "0", so
  ''' GetUserFilterWhere has a number to pair with the operator.
  ''' </summary>
  Private Sub txtQtyOrderedOP_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQtyOrderedOP.EditorSelectedIndexChanged

    If Len(Me.txtQtyOrdered.EditorValue) < 1 Then
      Me.txtQtyOrdered.EditorValue = "0"
    End If

  End Sub
  ''' <summary>
  ''' Same rule for tab 1's operator and quantity boxes.
  ''' </summary>
  Private Sub txtQtyOrderedOP1_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQtyOrderedOP1.EditorSelectedIndexChanged

    If Len(Me.txtQtyOrdered1.EditorValue) < 1 Then
      Me.txtQtyOrdered1.EditorValue = "0"
    End If

  End Sub
#End Region

#Region " valid control text event "

  ''' <summary>
  ''' Non-numeric text shows a message, clears the box and cancels validation. Empty text is allowed
  ''' and simply adds no quantity condition.
  ''' </summary>
  Private Sub txtQtyOrdered1_EditorValidating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtQtyOrdered1.EditorValidating
    If Len(Me.txtQtyOrdered1.EditorValue) > 0 AndAlso Not IsNumeric(Me.txtQtyOrdered1.EditorValue) Then
      MsgBox("必须输入数字！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
      Me.txtQtyOrdered1.EditorValue = ""

      e.Cancel = True
    End If
  End Sub

  ''' <summary>
  ''' Same check for tab 0's quantity box. It relies on clearing the text so the filter never
  ''' receives non-numeric input.
  ''' </summary>
  Private Sub txtQtyOrdered_EditorValidating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtQtyOrdered.EditorValidating
    If Len(Me.txtQtyOrdered.EditorValue) > 0 AndAlso Not IsNumeric(Me.txtQtyOrdered.EditorValue) Then
      MsgBox("必须输入数字！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
      Me.txtQtyOrdered.EditorValue = ""

      e.Cancel = True
    End If
  End Sub

#End Region

End Class
