' Shows per-shop product inventory in a paged grid and opens an adjustment dialog to change one
' product row's quantity. On load it restores the splitter position and the no-message-box choice
' from INI settings. It then builds the enquiry, shop combo and category tree while m_Updating is
' set, and attaches the enquiry to the navigation control. Filter changes from the quantity radio
' buttons, tree node, shop, search text and refresh all go through ExecNewEnquiry, which rebuilds
' the WHERE text with GetUserFilterWhere; that call replaces the enquiry object when the shop
' changes, and a replaced enquiry is attached rather than refreshed. The navigator asks for page
' size and raises page events that call OnFillGrid, and typing a letter or digit outside the
' search box opens the quick-find list, whose choice selects or appends a product row.
Imports VIPCardLibrary
Imports VIPCardForms.mdlConstVars
Imports VIPCardForms.mdlMain
Imports VIPCardHardwareLib
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio
Imports beldeLio.lbnCommon
Imports beldeLio.Enums
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Products

Public Class frmInvCheckOut
    Implements IFormEnquiry
    Implements INetGridEnquiry


    ''' <summary>
    ''' While True, ExecNewEnquiry, OnFillGrid, the resize and splitter handlers and the shop-change
    ''' handler return early, so setting controls during CreateObjects starts no queries.
    ''' </summary>
    Private m_Updating As Boolean = False
    Private m_ProductWithCategoryView As CProductWithCategoryView

    ''' <summary>
    ''' Bound to one shop for its lifetime; GetUserFilterWhere swaps in a new instance when the
    ''' chosen shop differs, so code must re-read this field after that call.
    ''' </summary>
    Private m_ProductInvEnquiryForAdjust As CProductInvEnquiryForAdjust
    ''' <summary>
    ''' Created on first use by the ProductInventoryTbl property and used by pAdjustGrdRow to load
    ''' or create a product's stock record.
    ''' </summary>
    Private m_ProductInventoryTbl As CProductInventoryTbl
    Private WithEvents m_CategTreeViewMgr As lbDataAccessHelper.lbnDragTree.TreeViewManager
    ''' <summary>
    ''' Maps shop combo values to shop IDs through GetKey and back through GetValue.
    ''' </summary>
    Private m_ShopComboBoxItems As TIntKeyValueList
    Private m_isFirst As Boolean = True

    Public Sub New()
        MyBase.New()

        '此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化。
    End Sub

    Private Sub LoadTreeViews()
        ' The manager is created first because the load arguments carry both the tree and its
        ' manager.
        m_CategTreeViewMgr = New lbDataAccessHelper.lbnDragTree.TreeViewManager(tvLeft)
        Dim args As New CLoadProductTreeViewArgs(tvLeft, m_CategTreeViewMgr, lbeLoadProductOption.AllWithGoodsMarkCountNominal, True)

        TCommonOperation.gLoadProductTreeView(args)
    End Sub

    Public ReadOnly Property ProductInventoryTbl() As CProductInventoryTbl
        Get
            If m_ProductInventoryTbl Is Nothing Then
                m_ProductInventoryTbl = New CProductInventoryTbl(g_App, True)
            End If
            Return m_ProductInventoryTbl
        End Get
    End Property

    Public Sub CreateObjects() Implements IFormEnquiry.CreateObjects
        ' Sets the updating flag so that checking rdo1 and setting the shop combo below do not
        ' fire ExecNewEnquiry before the enquiry is ready.
        BeginUpdate()
        m_ProductWithCategoryView = New CProductWithCategoryView(g_App)

        ' Products are loaded into the cache before the quick-find list is initialised from
        ' ProductStkListItems.
        g_App.CacheContainer.LoadProducts()
        ' The first enquiry uses the operator's shop, and the combo is then set to match it.
        m_ProductInvEnquiryForAdjust = New CProductInvEnquiryForAdjust(m_ProductWithCategoryView, g_App.OpShopID)

        CGridFormat.InitNetGrid(grdDetail)
        If C_StartQickFindProduct Then
            g_App.CacheContainer.ProductStkListItems.ImageList = g_App.IconManager.MenuItemIcons.GetImageList(CType(4, VIPCardIcons.lbeMenuImgList))
            KList.Init(g_App.CacheContainer.ProductStkListItems)
        End If

        grdDetail.ColumnFooters.Visible = True
        LoadTreeViews()

        rdo1.Checked = True
        ' A failure while filling the shop list is only reported; the enquiry is still attached
        ' below with the operator's shop.
        Try
            m_ShopComboBoxItems = g_App.UserShopComboBoxFillItems(False)
            m_ShopComboBoxItems.SafeRemove(0)
            m_ShopComboBoxItems.FillComboBox(txtShopID, False)
            txtShopID.EditorValue = m_ShopComboBoxItems.GetValue(m_ProductInvEnquiryForAdjust.ShopID)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        End Try

        ' The flag must be cleared before AttachEnquiry, because OnFillGrid does nothing while
        ' updating and the first page would stay empty.
        EndUpdate()
        m_ProductInvEnquiryForAdjust.UserFilterWhere = GetUserFilterWhere()
        CtlDataNavigate1.AttachEnquiry(m_ProductInvEnquiryForAdjust, -1)
    End Sub

    ''' <summary>
    ''' Combines the quantity condition, the category condition and the product search condition
    ''' with MergeWhere_And. For example, rdo3 checked and a node whose name is "12" (not a special
    ''' ID) give "c.Quantity&gt;0" merged with "a.CategoryID=12", plus the search filter. It may
    ''' replace the enquiry object as a side effect, which ExecNewEnquiry detects by reference.
    ''' </summary>
    Public Function GetUserFilterWhere() As String Implements IFormEnquiry.GetUserFilterWhere
        If m_ProductInvEnquiryForAdjust Is Nothing Then Return ""

        Dim useShopID As Integer
        useShopID = m_ShopComboBoxItems.GetKey(txtShopID.EditorValue)
        ' A different shop needs a new enquiry instance rather than a changed one.
        If m_ProductInvEnquiryForAdjust.ShopID <> useShopID Then m_ProductInvEnquiryForAdjust = New CProductInvEnquiryForAdjust(m_ProductWithCategoryView, useShopID)

        Dim sWhere As String = ""
        Dim sWhere2 As String = ""
        ' rdo1 adds no quantity condition; rdo2 to rdo5 select non-zero, positive, negative and
        ' zero stock.
        If rdo1.Checked Then
            sWhere2 = ""
        ElseIf rdo2.Checked Then
            sWhere2 = "c.Quantity<>0"
        ElseIf rdo3.Checked Then
            sWhere2 = "c.Quantity>0"
        ElseIf rdo4.Checked Then
            sWhere2 = "c.Quantity<0"
        ElseIf rdo5.Checked Then
            sWhere2 = "c.Quantity=0"
        End If
        sWhere = sWhere2

        ' The node's Name holds the category ID as text. Two IDs select by flag instead of
        ' category: gProductSetCategID picks product type 1, and the ID one below it picks special
        ' products. Any other ID of 0 or below adds no category condition.
        If tvLeft.SelectedNode IsNot Nothing Then
            '商品
            Dim key As String = tvLeft.SelectedNode.Name
            Dim specialCategId As Integer = CProductTbl.gProductSetCategID
            Dim categID As Integer = mdlFuncs.TxtToNum(key)
            If categID = specialCategId - 1 Then
                sWhere2 = "a.SP_IsSpecialProduct>0"
            ElseIf categID = specialCategId Then
                sWhere2 = "a.ProductType=" & CType(1, VIPCardLibrary.Products.lbeProductType)
            ElseIf categID > 0 Then
                sWhere2 = "a.CategoryID=" & categID
            Else
                sWhere2 = ""
            End If

            ' The "a." and "c." prefixes are table aliases that the enquiry's SQL must provide.
            sWhere = m_ProductInvEnquiryForAdjust.MergeWhere_And(sWhere, sWhere2)
        End If

        ' The search-box condition is always merged, whatever radio button or node is selected.
        sWhere2 = m_ProductInvEnquiryForAdjust.GetProductFilterWhere(txtProductSearch.Text)
        sWhere = m_ProductInvEnquiryForAdjust.MergeWhere_And(sWhere, sWhere2)

        Return sWhere
    End Function

    Public Sub FillGrid() Implements IFormEnquiry.FillGrid
    End Sub

    Public Sub BeginUpdate() Implements IFormEnquiry.BeginUpdate
        m_Updating = True
    End Sub
    Public Overloads Sub EndUpdate(Optional ByVal bForceRefresh As Boolean = False) Implements IFormEnquiry.EndUpdate
        m_Updating = False
    End Sub

    Public Function IsUpdating() As Boolean Implements IFormEnquiry.IsUpdating
        Return m_Updating
    End Function

    ''' <summary>
    ''' On Error Resume Next keeps a settings write failure from stopping the close. Key 1 stores
    ''' the splitter distance and key 2 stores the checkbox as 1 or 0; both are read back in Load.
    ''' </summary>
    Private Sub frmInvCheckOut_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        On Error Resume Next
        g_App.FileManager.Ini.FormSets(Me, 1) = SplitContainer1.SplitterDistance
        g_App.FileManager.Ini.FormSets(Me, 2) = IIf(chkNoMsgBox.Checked, 1, 0)
    End Sub

    Private Sub frmInvCheckOut_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 and Enter adjust the current row and F2 refreshes the page. Enter is left to the
        ' search box's own handler and to the quick-find list when they have focus.
        Select Case e.KeyCode
            Case Keys.F1
                btnAdjustQty_Click(sender, e)
            Case Keys.F2
                CtlDataNavigate1.RefreshEnquiry()
            Case Keys.Enter
                If Me.ActiveControl Is txtProductSearch Then
                ElseIf Me.ActiveControl Is KList Then
                Else
                    btnAdjustQty_Click(sender, e)
                End If
            Case Keys.Escape
                If KList.Visible Then KList.Hide()
        End Select
    End Sub

    Private Sub frmInvCheckOut_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim sTmp As String
        Try
            ' Missing or non-numeric saved values leave the designer defaults, and read errors are
            ' ignored.
            sTmp = g_App.FileManager.Ini.FormSets(Me, 1)
            If Len(sTmp) > 0 AndAlso IsNumeric(sTmp) Then
                SplitContainer1.SplitterDistance = CInt(sTmp)
            End If

            sTmp = g_App.FileManager.Ini.FormSets(Me, 2)
            chkNoMsgBox.Checked = False
            If Len(sTmp) > 0 AndAlso IsNumeric(sTmp) Then
                If CInt(sTmp) > 0 Then chkNoMsgBox.Checked = True
            End If
        Catch ex As Exception
        End Try

        Try
            ' CreateObjects runs inside a database task. On failure the form's controls are
            ' disabled, and Finally clears the updating flag even if CreateObjects threw before
            ' its own EndUpdate.
            g_App.DB.BeginTask()
            CreateObjects()
        Catch ex As Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            EndUpdate()
            g_App.DB.EndTask()
        End Try

        ' Runs one layout pass now that the flag is cleared, placing the quick-find list and
        ' sizing the columns.
        frmInvCheckout_Resize(sender, e)
    End Sub

    ''' <summary>
    ''' Does nothing for an empty grid or an invalid row index. Otherwise it rebuilds the product
    ''' record from the grid row and reloads its details. It then loads the stock record for that
    ''' product in the enquiry's shop, marking it modified if found or added if not, and passes both
    ''' records to the dialog.
    ''' </summary>
    Private Sub pAdjustGrdRow(ByVal lRow As Integer)
        If grdDetail.Rows.Count > 0 AndAlso grdDetail.RowIsValid(lRow) Then
        Else
            Exit Sub
        End If

        Dim oForm As frmInvCheckOutAdjust
        Dim rdNum As CProductInventoryTbl.CProductInventoryRecord
        Dim rdPro As CProductWithCategoryView.CProductWithCategoryRecord

        Dim row As ExportedRow = grdDetail.Rows(lRow)

        rdPro = m_ProductWithCategoryView.NewRecord(CType(4, lbeRecordState))
        rdPro.GetValuesFromGridRow(row, False)
        rdPro.GetDetail()

        ' 产品库存
        rdNum = ProductInventoryTbl.NewRecord(CType(4, lbeRecordState))
        rdNum.ProductID = rdPro.ProductID
        rdNum.ShopID = m_ProductInvEnquiryForAdjust.ShopID

        If rdNum.GetDetail() Then
            rdNum.SetModified()
        Else
            rdNum.SetAdded()
        End If

        ' The third argument is the inverse of chkNoMsgBox, so checking the box turns it off for
        ' the dialog.
        oForm = New frmInvCheckOutAdjust(rdPro, rdNum, Not chkNoMsgBox.Checked)
        If oForm.ShowDialog() = DialogResult.OK Then
            grdDetail.BeginUpdate()
            ' After OK only this row's Quantity, ShopID and OpUserID cells are updated from the
            ' record; no query is run.
            row("Quantity").Value = rdNum.Quantity
            row("ShopID").Value = rdNum.ShopID
            row("OpUserID").Value = rdNum.OpUserID

            grdDetail.EndUpdate(True)
        End If
    End Sub

    ''' <summary>
    ''' GetUserFilterWhere must run before the filter is assigned, because it may replace the field;
    ''' the assignment then lands on the new object. A new object is attached to the navigator,
    ''' while an unchanged one is re-queried and refreshed.
    ''' </summary>
    Private Sub ExecNewEnquiry()
        If IsUpdating() Then Exit Sub

        If m_ProductInvEnquiryForAdjust IsNot Nothing Then
            Dim oldEnquiry As CProductInvEnquiryForAdjust = m_ProductInvEnquiryForAdjust
            Dim sWhere As String = GetUserFilterWhere()
            m_ProductInvEnquiryForAdjust.UserFilterWhere = sWhere
            If m_ProductInvEnquiryForAdjust IsNot oldEnquiry Then
                CtlDataNavigate1.AttachEnquiry(m_ProductInvEnquiryForAdjust, -1)
            Else
                m_ProductInvEnquiryForAdjust.NewEnquiry()
                CtlDataNavigate1.RefreshEnquiry()
            End If
        End If
    End Sub

    Private Sub tvLeft_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvLeft.AfterSelect
        ExecNewEnquiry()
    End Sub

    Private Sub rdo1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdo1.CheckedChanged
        ExecNewEnquiry()
    End Sub

    Private Sub rdo2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdo2.CheckedChanged
        ExecNewEnquiry()
    End Sub

    Private Sub rdo3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdo3.CheckedChanged
        ExecNewEnquiry()
    End Sub

    Private Sub rdo4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdo4.CheckedChanged
        ExecNewEnquiry()
    End Sub

    Private Sub rdo5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdo5.CheckedChanged
        ExecNewEnquiry()
    End Sub

    Private Sub chkGroupByShop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ExecNewEnquiry()
    End Sub

    Private Sub btnAdjustQty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdjustQty.Click
        pAdjustGrdRow(grdDetail.CurrentRowIndex)
    End Sub

#Region "680"
    ''' <summary>
    ''' After searching, the text is selected so the next typing replaces it.
    ''' </summary>
    Private Sub txtProductSearch_btnSearchClickButton() Handles txtProductSearch.btnSearchClickButton
        ExecNewEnquiry()
        txtProductSearch.SelectAll()
    End Sub

    Private Sub txtProductSearch_TextBoxKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProductSearch.TextBoxKeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then txtProductSearch_btnSearchClickButton()
    End Sub
#End Region

    ''' <summary>
    ''' Requeries only when the chosen shop differs from the current enquiry's shop; ExecNewEnquiry
    ''' then builds the enquiry for the new shop.
    ''' </summary>
    Private Sub txtShopID_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtShopID.EditorSelectedIndexChanged
        If IsUpdating() Then Exit Sub
        If m_ProductInvEnquiryForAdjust IsNot Nothing AndAlso m_ShopComboBoxItems IsNot Nothing Then
        Else
            Exit Sub
        End If

        Dim shopID As Integer = m_ShopComboBoxItems.GetKey(txtShopID.EditorValue)
        If shopID <> m_ProductInvEnquiryForAdjust.ShopID Then
            ExecNewEnquiry()
        End If
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ExecNewEnquiry()
    End Sub

    ''' <summary>
    ''' Acts only once a ProductName column exists. Full auto-sizing is skipped at 2000 rows or
    ''' more, while ProductName is always widened to take the spare width. Errors are ignored.
    ''' </summary>
    Private Sub pAutoResizeGridColumns(ByVal bAutoSizeColumns As Boolean)
        On Error Resume Next
        With grdDetail
            If .Columns.Contains("ProductName") Then
                .BeginUpdate()
                If bAutoSizeColumns AndAlso .Rows.Count < 2000 Then
                    .AutoResizeColumns()
                End If
                .ExpandPointedColumnWidth("ProductName")
                .EndUpdate(False)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Docks the quick-find list at the bottom right of the client area. Its width comes from the
    ''' longest list entry, clamped between 400 and half the screen width: a measured 300 gives 400,
    ''' and a measured 1200 on a 1920-wide screen gives 960. The list is moved only when both
    ''' offsets are positive.
    ''' </summary>
    Private Sub frmInvCheckout_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        If IsUpdating() Then Exit Sub

        pAutoResizeGridColumns(True)

        On Error Resume Next

        Dim lGridW, lGridH As Integer
        Dim lListW As Integer
        Dim nMaxLen As Integer = g_App.CacheContainer.ProductStkListItems.StkListBoxColumns.GetListMaxCharsCount
        lListW = KList.MeasureWidth(nMaxLen)
        If lListW < 400 Then lListW = 400

        If lListW > (PCInfo.GetScreenSize.Width / 2) Then lListW = CInt(PCInfo.GetScreenSize.Width / 2)
        KList.Width = lListW
        lGridW = Me.ClientSize.Width - lListW - 3
        lGridH = Me.ClientSize.Height - KList.Height - 3
        If lGridW > 0 AndAlso lGridH > 0 Then KList.Location = New Point(lGridW, lGridH)
    End Sub

    ''' <summary>
    ''' If the chosen product is already in the grid, the grid just moves to it. Otherwise the
    ''' filter is set to that ProductID, the enquiry's query is run directly and its first result is
    ''' appended as a new row. The user's filter is restored in Finally, so later paging uses it
    ''' again.
    ''' </summary>
    Private Sub KList_OK(ByVal oStkListBoxItemObject As lbDataAccessHelper.lbnDataAccess.PopupList.IStkListBoxItemObject) Handles KList.OK
        If oStkListBoxItemObject IsNot Nothing Then
        Else
            Exit Sub
        End If

        Dim rdPro As CProductMainFieldTbl.CProductMainFieldRecord
        rdPro = oStkListBoxItemObject.RelatedRecord
        ' Searches ProductID across every row; an invalid returned index means the product isn't
        ' shown.
        Dim lRow As Integer = grdDetail.Find("ProductID", rdPro.ProductID, 0, grdDetail.Rows.UBound)
        If grdDetail.RowIsValid(lRow) Then
            grdDetail.CurrentRowIndex = lRow
            grdDetail.EnsureRowVisible(lRow)
            Exit Sub
        End If

        Dim sFilterWhere_Old As String
        sFilterWhere_Old = m_ProductInvEnquiryForAdjust.UserFilterWhere
        grdDetail.BeginUpdate()
        Try
            m_ProductInvEnquiryForAdjust.UserFilterWhere = "a.ProductID=" & rdPro.ProductID

            Dim sSql As String = m_ProductInvEnquiryForAdjust.GetSelectAllSqlNoRows
            Dim dt As DataTable = g_App.DB.GetDataTable(sSql)
            If dt.Rows.Count > 0 Then
                Dim row As ExportedRow = grdDetail.Rows.Add("")
                Call TGridOP.gFillRowFromDataTbl(row, dt, 0)
                grdDetail.CurrentRowIndex = row.Index
                grdDetail.EnsureRowVisible(grdDetail.CurrentRowIndex)
            End If
        Catch ex As Exception
            grdDetail.EndUpdate(True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            grdDetail.EndUpdate(True)
            m_ProductInvEnquiryForAdjust.UserFilterWhere = sFilterWhere_Old
        End Try
    End Sub

    ''' <summary>
    ''' Typing opens the quick-find list except when the list is already visible, the search box has
    ''' focus (directly or inside the split container) or a grid cell is being edited.
    ''' </summary>
    Private Sub frmInvCheckout_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        If KList.Visible Then Exit Sub

        If Me.ActiveControl Is SplitContainer1 Then
            If SplitContainer1.ActiveControl Is txtProductSearch Then
            ElseIf SplitContainer1.ActiveControl Is grdDetail Then
                If grdDetail.EditorManager.IsStartEditing Then Exit Sub
                pKListKeyPress(sender, e)
            Else
                pKListKeyPress(sender, e)
            End If
        ElseIf Me.ActiveControl Is txtProductSearch Then
        Else
            pKListKeyPress(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' Only letters and digits, compared after UCase, open the list, and the key becomes its first
    ''' character. KeyChar is then cleared so the focused control doesn't also receive it.
    ''' </summary>
    Private Sub pKListKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If KList.Visible Then
            Exit Sub
        End If

        Dim sChar As Char
        sChar = UCase(e.KeyChar)
        If sChar >= "A" And sChar <= "Z" Or sChar >= "0" And sChar <= "9" Then
        Else
            Exit Sub
        End If

        Select Case e.KeyChar
            Case Chr(Keys.Back), Chr(Keys.Enter), Chr(Keys.Escape), "."
                Exit Sub
        End Select

        KList.FirePopList(e.KeyChar)
        KList.Select()
        e.KeyChar = ""
        Exit Sub
    End Sub

    ''' <summary>
    ''' Dragging the splitter only re-widens ProductName, skipping the cost of full auto-sizing.
    ''' </summary>
    Private Sub SplitContainer1_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        If IsUpdating() Then Exit Sub

        pAutoResizeGridColumns(False)
    End Sub

#Region "INetGridEnquiry"

    ''' <summary>
    ''' Column metadata for cell formatting comes from the product view.
    ''' </summary>
    Public Function CurrentTable() As TTableBase Implements INetGridEnquiry.CurrentTable
        Return m_ProductWithCategoryView
    End Function
    ''' <summary>
    ''' The active and source enquiries are the same object, the current shop's enquiry.
    ''' </summary>
    Public Function GetActiveEnquiry() As IEnquiryNavigate Implements INetGridEnquiry.GetActiveEnquiry
        Return m_ProductInvEnquiryForAdjust
    End Function
    Public Function GetNetGrid() As Object Implements INetGridEnquiry.GetNetGrid
        Return grdDetail
    End Function
    Public Function GetSourceEnquiry() As IEnquiryNavigate Implements INetGridEnquiry.GetSourceEnquiry
        Return m_ProductInvEnquiryForAdjust
    End Function
    ''' <summary>
    ''' Fills the requested row range, then writes footers: the record count under ProductName and
    ''' the formatted total of the Quantity column. It hides ShortCut and puts the current row back
    ''' if its old index is still valid. It is skipped while updating, and on error it ends the grid
    ''' update and shows the message.
    ''' </summary>
    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.OnFillGrid
        If m_ProductInvEnquiryForAdjust Is Nothing Then Exit Sub

        Try
            If Not IsUpdating() Then
                Dim grid As NetGrid = grdDetail

                grid.BeginUpdate()
                Dim nCurrentLine As Integer = grid.CurrentRowIndex
                grid.ReadOnly = True
                m_ProductInvEnquiryForAdjust.FillGrid(grid, nEnquiryStartRowNbr, nEnquiryEndRowNbr)

                grid.ColumnFooters.Text("ProductCode") = "记录数："
                grid.ColumnFooters.Text("ProductName") = grid.Rows.Count
                grid.ColumnFooters.Text("Specification") = "合计："
                grid.ColumnFooters.Text("Quantity") = CFormat.FormatNumber1(grid.Columns("Quantity").CalcTotalVal())
                If grid.Columns.Contains("ShortCut") Then grid.Columns("ShortCut").Visible = False
                grid.AutoResizeColumns()
                grid.ExpandLastColumnWidth = True
                If grid.RowIsValid(nCurrentLine) Then grid.CurrentRowIndex = nCurrentLine
                pAutoResizeGridColumns(True)
                grid.EndUpdate(True)
                grid.Select()
            End If
        Catch ex As Exception
            grdDetail.EndUpdate(True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        End Try
    End Sub
    Private Sub grdDetail_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grdDetail.CellDoubleClick
        pAdjustGrdRow(e.RowIndex)
    End Sub
    ''' <summary>
    ''' Turns stored codes into display text. A system fill list for the column name wins; otherwise
    ''' the view field's combo items are used, and other values are left unchanged.
    ''' </summary>
    Private Sub grdDetail_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grdDetail.CellFormatting
        If m_ProductInvEnquiryForAdjust IsNot Nothing Then
        Else
            Exit Sub
        End If

        Dim sFieldName As String
        sFieldName = e.Cell.Column.Name
        Dim oSysFillItems As TIntKeyValueList = g_App.GetSysFillItems(sFieldName)
        If oSysFillItems IsNot Nothing Then
            e.Value = oSysFillItems.GetValue(e.Value)
        Else
            Dim oFld As TField = Nothing
            If m_ProductWithCategoryView.Fields.TryGetValue(e.Cell.Column.Name, oFld) Then
                If oFld.HasComboBoxFillItems() Then
                    e.Value = oFld.ComboBoxFillItems.GetValue(e.Value)
                End If
            End If
        End If
    End Sub
    Public Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Implements INetGridEnquiry.OnGrd_CellDoubleClick
    End Sub
    Public Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Implements INetGridEnquiry.OnGrd_CellFormatting
    End Sub
    Public Sub OnGridControlBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Implements INetGridEnquiry.OnGridControlBtn_Click
    End Sub
    ''' <summary>
    ''' Ignores the given range and asks the navigator to refresh instead.
    ''' </summary>
    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.ReFillGrid
        CtlDataNavigate1.RefreshEnquiry()
    End Sub
#End Region
    ''' <summary>
    ''' The navigator's page size is the number of rows the grid shows per page.
    ''' </summary>
    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        e.GridRowsPerPage = GetNetGrid().RowsCountPerPage
    End Sub

    ''' <summary>
    ''' Each navigator page event fills the grid for that page's start and end row numbers.
    ''' </summary>
    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub
End Class
