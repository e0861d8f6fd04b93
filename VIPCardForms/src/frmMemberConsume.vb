' Runs the cashier screen where a member's, or a walk-in customer's, consumption order is built
' line by line in the grid grdDetail and then paid. Products come in from the code box, the search
' form, a double-click in the category tree, the KList quick-find popup, a suspended order, or a
' member change. Every one of these paths ends in OnAddProduct, which either merges into the
' product's existing row or creates a detail record and a line formula registered with the header
' formula. OnCalcTotal then refreshes the totals, footers and customer display.
' CreateEmptySalesOrder must run before any product is added, because it creates
' m_CurSalesOrderHRecord and m_OrdHeaderFormula. Suspend, checkout and the F10 preview first call
' OnUpdateOrderData, which copies the grid back into the detail records.
Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Products
Imports VIPCardLibrary.Formulas
Imports VIPCardLibrary.Enums
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio
Imports VIPCardLibrary.Sales.Order ,VIPCardLibrary.Formulas.CSalesOrderHeaderFormula,VIPCardLibrary.Formulas.CSalesOrderDetailFormula
Imports lbDataAccessHelper.lbnDragTree
Imports System.Windows.Forms
Imports VIPcardLibrary.Sys.Msg

''' <summary>会员消费/收银</summary>
Public Class frmMemberConsume
    Implements IProductGet

    ''' <summary>
    ''' Passed to CMsgSender.SendMemberConsumeMsg in pSendMemberMsg as the function key of this
    ''' form's consume message.
    ''' </summary>
    Public Const C_FuncKey As String = "opMemberConsume"

    ''' <summary>
    ''' While the flag is set, pAdjustGridColumnWidths, the Resize handler and SplitterMoved return
    ''' at once. OnMyFormLoad raises the flag, and the Load handler clears it again in its Finally
    ''' block even when loading throws.
    ''' </summary>
    Public Sub BeginUpdate()
        m_IsUpdating = True
    End Sub

    Public Sub EndUpdate()
        m_IsUpdating = False
    End Sub

    Public Function IsUpdating() As Boolean
        Return m_IsUpdating
    End Function

    ''' <summary>
    ''' The member table and a walk-in member record are created and made current before
    ''' InitializeComponent, so m_MemberRecord already holds a record when loading starts.
    ''' CtlMemberInfo1.Init must come after InitializeComponent, because the control only exists
    ''' from then on.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        m_MemberTbl = New CMemberTbl(g_App, True, False)
        m_MemberRecord = New Sales.CMemberTbl.CMemberFITRecord(m_MemberTbl)
        m_MemberTbl.CurRecord = m_MemberRecord

        '此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        CtlMemberInfo1.Init(m_MemberTbl, True)
    End Sub

    ''' <summary>
    ''' The member ID is kept in m_InitMemberID, and OnMyFormLoad passes it to
    ''' CreateEmptySalesOrder, so the form opens on that member's order.
    ''' </summary>
    Public Sub New(ByVal nMemberID As Integer)
        MyBase.New()

        m_InitMemberID = nMemberID
        m_MemberTbl = New CMemberTbl(g_App, True, False)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CtlMemberInfo1.Init(m_MemberTbl, True)
    End Sub

    ''' <summary>
    ''' The enquiry is created lazily on first read over m_ProductTbl. That table is only assigned
    ''' in OnMyFormLoad, so a read before loading builds the enquiry over Nothing, and the result is
    ''' then kept.
    ''' </summary>
    Public ReadOnly Property ProductEnquiry() As Products.CProductEnquiry
        Get
            If m_ProductEnquiry Is Nothing Then
                m_ProductEnquiry = New Products.CProductEnquiry(m_ProductTbl, True)
            End If
            Return m_ProductEnquiry
        End Get
    End Property

    ''' <summary>
    ''' Starts a fresh order for the suspended order's member and re-adds each stored line by
    ''' product ID and quantity alone. Unit prices are therefore recomputed from the product, not
    ''' copied from the cache. Errors are shown in a box, and EndTask in Finally always pairs with
    ''' BeginTask.
    ''' </summary>
    Public Sub CreateOrderBySuspendOrder(ByVal oSuspendOrder As CSalesOrderHeaderCacheTbl)
        CreateEmptySalesOrder(oSuspendOrder.CurOrderHeaderRecord.MemberID)
        ' This outer BeginUpdate/EndUpdate pair spans the whole loop, and each OnAddProduct call
        ' nests its own pair inside it.
        grdDetail.BeginUpdate()
        Try
            g_App.DB.BeginTask()
            Dim sdr As Order.CSalesOrderDetailTbl.CSalesOrderDetailRecord
            With oSuspendOrder.OrderDetailTbl
                For i As Integer = 0 To .Rows.UBound
                    sdr = .Rows(i)
                    OnAddProduct(sdr.ProductID, sdr.QtyOrdered)
                Next
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
        grdDetail.EndUpdate(True)
    End Sub

    ''' <summary>
    ''' Returns the detail record it touched. nQty is added to any quantity already on the line. An
    ''' fUserUnitPrice above 0 overrides the product price, while the default -1 keeps it. A worker
    ''' ID above 0 sets the worker and the pointed flag. Example: product 12 already on a row with
    ''' quantity 2, called with nQty 1, gives quantity 3 on that same row.
    ''' </summary>
    Private Function OnAddProduct(ByVal nProductID As Integer, ByVal nQty As Single, Optional ByVal fUserUnitPrice As Single = -1 _
, Optional ByVal nSalesWorkerID As Integer = 0, Optional ByVal bSalesWorkerPointed As Boolean = False) As Order.CSalesOrderDetailTbl.CSalesOrderDetailRecord
        ' An ID below 1, such as a Key of 0 left by a failed code lookup, adds nothing, and the
        ' function returns Nothing.
        If nProductID < 1 Then Exit Function
        Dim rowIdx As Integer
        Dim sdr As Order.CSalesOrderDetailTbl.CSalesOrderDetailRecord
        With grdDetail
            ' Find gives -1 when no row holds this ProductID. Products added through here are
            ' therefore merged into one row each instead of being repeated.
            rowIdx = .Find("ProductID", nProductID)
            .BeginUpdate()
            ' In multi-mention mode, SafeAdd makes sure the product has a mention table in the
            ' dictionary. The same call returns that table at the new-row branch and in the worker
            ' button handler.
            If g_App.RegistryInfo.MustMultiMention Then
                m_ProductMentionDict.SafeAdd(nProductID)
            End If
            Dim dr As beldeLio.lbnCommon.ExportedRow
            Dim pdr As Products.CProductTbl.CProductRecord = Nothing
            If rowIdx > -1 Then
                dr = .Rows(rowIdx)
                sdr = CType(dr.Tag, Order.CSalesOrderDetailTbl.CSalesOrderDetailRecord)
                ' The row is read back into the record before the increment, so values typed into
                ' that row's cells are kept and not overwritten by stale record values.
                sdr.GetValuesFromGridRow(dr, False)
                sdr.QtyOrdered = sdr.QtyOrdered + nQty
                If nSalesWorkerID > 0 Then
                    sdr.SalesWorkerID = nSalesWorkerID
                    sdr.SalesWorkerPointed = bSalesWorkerPointed
                End If
                If fUserUnitPrice > 0 Then
                    sdr.UnitPrice = fUserUnitPrice
                End If
                ' The existing line's formula is found by product ID, and CalculateFts recomputes
                ' the line amounts after the quantity, price or worker change.
                m_OrdDetailFormula = CType(m_OrdHeaderFormula.ItemByProduct(sdr.ProductID), CSalesOrderDetailFormula)
                m_OrdDetailFormula.CalculateFts()
            Else
                ' New product: an empty grid row, a detail record in the added state, and a
                ' product record loaded by ID, with its special sales price adjusted.
                dr = .Rows.Add("")
                sdr = CType(m_CurSalesOrderHRecord.OrderDetailTbl.NewRecord(lbeRecordState.rsAdded), Order.CSalesOrderDetailTbl.CSalesOrderDetailRecord)
                pdr = CType(m_ProductTbl.NewRecord(lbeRecordState.rsModified), Products.CProductTbl.CProductRecord)
                pdr.ProductID = nProductID
                pdr.GetDetail()
                pdr.AdjustSpecialProductSalesPrice()
                ' The new record joins the current order's detail table at once, so the header
                ' formula and OnUpdateOrderData see it as part of the order.
                m_CurSalesOrderHRecord.OrderDetailTbl.Rows.AddObject(sdr, -1)
                ' Without an explicit worker, SalesWorkerID is reset to 0 only when the grid now
                ' has two or more rows (UBound above 0). In multi-mention mode, a product whose
                ' mention table has rows keeps the record's own value. For the first row (UBound
                ' 0), the value is left as the new record holds it.
                If nSalesWorkerID > 0 Then
                    sdr.SalesWorkerID = nSalesWorkerID
                    sdr.SalesWorkerPointed = bSalesWorkerPointed
                Else
                    If .Rows.UBound > 0 Then
                        If g_App.RegistryInfo.MustMultiMention Then
                            If m_ProductMentionDict.SafeAdd(nProductID).Rows.Count > 0 Then

                            Else
                                sdr.SalesWorkerID = 0
                            End If
                        Else
                            sdr.SalesWorkerID = 0
                        End If
                    End If
                End If
                ' Product data is copied first, so the quantity added and any user price below
                ' override what came from the product.
                sdr.CopyDataFromProduct(pdr)
                sdr.QtyOrdered = sdr.QtyOrdered + nQty
                If fUserUnitPrice > 0 Then
                    sdr.UnitPrice = fUserUnitPrice
                End If
                ' The formula that Add(sdr, pdr) returns is passed to Add again. Later
                ' ItemByProduct lookups for this product, made when merging, editing quantity,
                ' choosing a worker, re-adding for a new member or deleting, use that registered
                ' formula.
                m_OrdDetailFormula = CType(m_OrdHeaderFormula.Add(sdr, pdr), CSalesOrderDetailFormula)
                m_OrdHeaderFormula.Add(m_OrdDetailFormula)
                m_OrdDetailFormula.CalculateFts()

                ' The Tag links the grid row to its detail record. OnModifyRowQty,
                ' OnUpdateOrderData, the cell button handler and btnGetCard_Click all cast dr.Tag
                ' back to the record.
                dr.Tag = sdr
            End If
            ' The record is written to the row after calculation, so the row shows the computed
            ' line amount and score.
            sdr.SetValuesToGridRow(dr)
            ' Only a newly added row can change the width the product code column needs, so only
            ' that column is auto-sized.
            If rowIdx < 0 Then
                pAdjustGridColumnWidths("ProductCode")
            End If
            ' The cursor moves to the row just added or merged, and that row is scrolled into
            ' view.
            .CurrentRowIndex = dr.RowIndex
            .EnsureRowVisible(dr.RowIndex)
            .EndUpdate(True)
        End With
        ' Totals are recalculated after the grid update ends, and the name label then shows the
        ' last product touched.
        OnCalcTotal()
        OnSetProductName(sdr)
        Return sdr
    End Function

    ''' <summary>
    ''' With a column name, only that column is auto-sized, and ProductName is re-expanded only if
    ''' the width changed. With an empty name, every column is auto-sized and ProductName is then
    ''' expanded. Nothing happens during an update or before OnAfterFilledGrid has created
    ''' ProductName.
    ''' </summary>
    Private Sub pAdjustGridColumnWidths(Optional ByVal sAutoCalcSizeColumn As String = "")
        If IsUpdating() Then Exit Sub
        With grdDetail
            If Not .Columns.Contains("ProductName") Then Exit Sub
            .BeginUpdate()
            If Len(sAutoCalcSizeColumn) > 0 Then
                Dim nOldSize As Integer = .Columns(sAutoCalcSizeColumn).Width
                .AutoResizeColumn(sAutoCalcSizeColumn)
                ' Comparing with the old width avoids re-expanding ProductName when auto-sizing
                ' changed nothing.
                If .Columns(sAutoCalcSizeColumn).Width <> nOldSize Then
                    TGridOP.gExpandPointedColumnWidth(grdDetail, "ProductName")
                End If
            Else
                .AutoResizeColumns()
                TGridOP.gExpandPointedColumnWidth(grdDetail, "ProductName")
            End If
            .EndUpdate(True)
        End With
    End Sub

    ''' <summary>
    ''' Sets the quantity outright, unlike OnAddProduct, which adds to it. Typing 5 over 3 gives 5,
    ''' not 8. The line formula is recalculated only when the header formula holds the product.
    ''' Otherwise the record is written back to the row unchanged apart from the quantity.
    ''' </summary>
    Private Sub OnModifyRowQty(ByVal oRow As lbnCommon.ExportedRow, ByVal nNewQty As Single)
        With grdDetail
            Dim r As Order.CSalesOrderDetailTbl.CSalesOrderDetailRecord = CType(oRow.Tag, Order.CSalesOrderDetailTbl.CSalesOrderDetailRecord)
            .BeginUpdate()
            ' The whole row is read into the record first, so other edited cells in the row, such
            ' as price, count in the recalculation.
            r.GetValuesFromGridRow(oRow, False)
            r.QtyOrdered = nNewQty
            If m_OrdHeaderFormula.ContainsKey(r.ProductID) Then
                m_OrdDetailFormula = CType(m_OrdHeaderFormula.ItemByProduct(r.ProductID), CSalesOrderDetailFormula)
                m_OrdDetailFormula.CalculateFts()
            End If
            r.SetValuesToGridRow(oRow)
            .EndUpdate(True)
            OnCalcTotal()
        End With
    End Sub

    ''' <summary>
    ''' The header formula recalculates the order totals, and those totals are then shown in the
    ''' text boxes, the column footers, the whole-order rule label and the customer display. The
    ''' footers are summed from the grid columns, not from the header record. Quantity is rounded to
    ''' 3 decimals and score to whole units, so score rows of 4.4 and 8.2 give a footer of 13.
    ''' </summary>
    Private Sub OnCalcTotal()
        m_OrdHeaderFormula.CalculateFts()
        txtTotalAmountDiscount.EditorValue = CFormat.FormatNumber2(m_CurSalesOrderHRecord.TotalAmountDiscount)
        ' The score box gets the raw StoredScoreQty without the two-decimal formatting used for
        ' the amount.
        txtTotalScoreQty.EditorValue = m_CurSalesOrderHRecord.StoredScoreQty
        grdDetail.BeginUpdate()
        If Not grdDetail.ColumnFooters.Visible Then grdDetail.ColumnFooters.Visible = True
        grdDetail.ColumnFooters.Text("ProductName") = "合计："
        grdDetail.ColumnFooters.Text("LineAmountDiscount") = CFormat.FormatNumber2(grdDetail.Columns("LineAmountDiscount").CalcTotalVal())
        grdDetail.ColumnFooters.Text("QtyOrdered") = CStr(Math.Round(grdDetail.Columns("QtyOrdered").CalcTotalVal(), 3))
        grdDetail.ColumnFooters.Text("StoredScoreQty") = CStr(Math.Round(grdDetail.Columns("StoredScoreQty").CalcTotalVal(), 0))
        grdDetail.EndUpdate(True)
        lblWholeOrderRule.Text = m_OrdHeaderFormula.GetWholeOrderRuleDesc()
        Dim fAmount As Double = m_OrdHeaderFormula.SalesOrderHeaderRecord.TotalAmountDiscount
        TCommonOperation.gCustomerDisplay(VIPCardHardwareLib.lbnDevices.Display.CustomerDispiayType.Price, CStr(fAmount))
    End Sub

    ''' <summary>
    ''' Returns the product table. The grid-control dialog at OnGridControlBtn_Click receives this
    ''' form together with that same table.
    ''' </summary>
    Public Function CurrentTable() As lbDataAccessHelper.lbnDataAccess.TTableBase
        Return m_ProductTbl
    End Function

    Public Sub OnGridControlBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frm As New frmGrid_Control(Me, m_ProductTbl)
        frm.ShowDialog(g_App.MainForm)
    End Sub

    ''' <summary>
    ''' The Long row numbers are narrowed with CInt, so values beyond the Integer range throw an
    ''' overflow.
    ''' </summary>
    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)
        m_ProductTbl.FillGrid(grdDetail, CInt(nEnquiryStartRowNbr), CInt(nEnquiryEndRowNbr))
    End Sub

    ''' <summary>
    ''' Keeps the current row index, falling back to the global value stored under the form name
    ''' plus ".NetGrid" when the index is 0 or less. The grid is then cleared and set read-only, and
    ''' that row is selected again only if RowIsValid accepts it.
    ''' </summary>
    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)
        Dim nRowIdx As Integer
        With grdDetail
            nRowIdx = grdDetail.CurrentRowIndex
            If nRowIdx <= 0 Then
                nRowIdx = CInt(g_App.AppService.GlobalValue(Me.Name & ".NetGrid"))
            End If
            .BeginUpdate()
            .Clear()
            CGridFormat.SetGridReadOnly(grdDetail)
            grdDetail.AllowUserToAddRows = False
            If .RowIsValid(nRowIdx) Then .CurrentCell = .Cells(nRowIdx, 0)
            .EndUpdate(True)
        End With
    End Sub

    ''' <summary>
    ''' Shapes the detail grid after FillGrid. ProductCode is placed before ProductID and
    ''' ProductName after it, a delete button column is added, editable columns are set, amount and
    ''' score are shown in red, and a "..." worker button goes after SalesWorkerID. The names
    ''' DeleteBtn and FindWorkerBtn must stay in step with grdDetail_CellButtonClick.
    ''' </summary>
    Private Sub OnAfterFilledGrid()
        Dim col As lbnCommon.ExportedColumn
        With grdDetail
            .BeginUpdate()
            Dim colProductID As lbnCommon.ExportedColumn = .Columns("ProductID")
            If .Columns.Contains("ProductCode") Then
                col = .Columns("ProductCode")
            Else
                ' Inserting at ProductID's index puts ProductCode just in front of ProductID.
                col = .Columns.Insert("ProductCode", colProductID.Index)
            End If
            col.Text = " 产品代码"
            .AutoResizeColumn(col.Index)

            If .Columns.Contains("ProductName") Then
                col = .Columns("ProductName")
            Else
                ' col still refers to ProductCode here, so ProductName lands directly after it.
                col = .Columns.Insert("ProductName", col.Index + 1)
            End If
            col.Text = "产品名称"
            ' One and a half default widths, so a default of 100 gives 150.
            col.Width = CInt(.Columns.DefaultColumnWidth * 1.5)
            .ColumnHeaders(col.Index).HorizontalAlignment = beldeLio.Enums.HorizontalAlignment.Left

            ' The button column's name is what grdDetail_CellButtonClick matches to delete a line.
            col = .Columns.Add("DeleteBtn", "删除", 50)
            col.ColumnType = beldeLio.Enums.NetGridColumnType.Button
            Dim oImgList As ImageList = TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)
            col.ButtonImage = oImgList.Images(TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Delete))
            oImgList = Nothing
            .AllowUserToAddRows = False
            ' The grid as a whole is made editable, and SetGridEditableColumns then decides which
            ' columns the user may change.
            .ReadOnly = False

            VIPCardForms.Operations.COrderLineOp.SetGridEditableColumns(grdDetail)
            .Columns("LineAmountDiscount").ForeColor = Color.Red
            .Columns("StoredScoreQty").ForeColor = Color.Red

            col = .Columns(C_SalesWorkerID)
            ' The worker button sits right after SalesWorkerID and is a third of the default
            ' width, so 90 gives 30.
            col = .Columns.Insert("FindWorkerBtn", col.Index + 1)
            col.ColumnType = beldeLio.Enums.NetGridColumnType.Button
            col.Text = "..."
            col.Width = CInt(.Columns.DefaultColumnWidth / 3)

            ' Worker columns are hidden when AllowEmployeeMention is below 1 or the commission
            ' authorization is off. Either condition alone is enough.
            If g_App.RegistryInfo.AllowEmployeeMention < 1 OrElse g_App.CoreParameter.AuthorizeParams.员工提成 = lbeYesNo.lbeNo Then
                .Columns(C_SalesWorkerID).Visible = False
                .Columns("FindWorkerBtn").Visible = False
            End If

            ' User resizing and automatic last-column expansion are switched off, so column widths
            ' come only from pAdjustGridColumnWidths.
            .AllowUserToResizeColumns = False
            .ExpandLastColumnWidth = False
            .ExpandLastSecondColumnWidth = False

            pAdjustGridColumnWidths("")
            .EndUpdate(True)
        End With
    End Sub

    Private m_ProductTbl As CProductTbl
    Private m_ProductEnquiry As CProductEnquiry
    Private m_MemberTbl As CMemberTbl
    ''' <summary>
    ''' Nothing assigned to an Integer is 0, so the parameterless constructor leaves the first order
    ''' on member 0, which CreateEmptySalesOrder treats as the walk-in customer.
    ''' </summary>
    Private m_InitMemberID As Integer = Nothing
    ''' <summary>Use in LoadTreeView</summary>
    Private WithEvents m_CategTreeViewMgr As TreeViewManager
    ''' <summary>
    ''' Created once by the first CreateEmptySalesOrder call and reused. Each new order only
    ''' replaces its current record.
    ''' </summary>
    Private m_SalesOrderHeaderTbl As CSalesOrderHeaderTbl
    ''' <summary>这是与窗口对象（消费）一一对应的会员信息！</summary>
    Private m_MemberRecord As CMemberTbl.CMemberRecord
    ''' <summary>Set When CreateEmptySalesOrder,修改属性</summary>
    Private m_CurSalesOrderHRecord As Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
    ''' <summary>
    ''' Replaced by CreateEmptySalesOrder for every new order, which drops all line formulas of the
    ''' previous order.
    ''' </summary>
    Private m_OrdHeaderFormula As CSalesOrderHeaderFormula
    ''' <summary>
    ''' Holds the formula of the line touched last. It serves only as a scratch reference between
    ''' lookup and CalculateFts.
    ''' </summary>
    Private m_OrdDetailFormula As CSalesOrderDetailFormula

    ''' <summary>
    ''' Lazily created by GetfrmSalesWorkerSearch. The first form serves as the single-worker popup
    ''' over the grid, and the second is handed to frmWorkerMentionDetail.
    ''' </summary>
    Private m_frmSalesWorkerSearch As frmSalesWorkerSearch
    Private m_frmSalesWorkerSearch2 As frmSalesWorkerSearch

    Private Const C_SalesWorkerID As String = "SalesWorkerID"
    Private Const C_Pointed As String = "Pointed"
    ''' <summary>-999==表示两个以上</summary>
    Private Const C_MultiMentioned As Integer = -999
    ''' <summary>
    ''' Set after checkout when the finished order stays on screen. Editing controls are then
    ''' disabled, and a tree double-click starts a new order.
    ''' </summary>
    Private m_IsStoppedState As Boolean
    Private m_MsgTemplateTbl As CMsgTemplateTbl
    Private m_MsgSender As CMsgSender
    Private m_MemberUpgradeTbl As CMemberUpgradeTbl
    Private m_FormSetting As TFormSetting

    ''' <summary>
    ''' The TFormSetting values are stored only when OnMyFormLoad got far enough to create the
    ''' object.
    ''' </summary>
    Private Sub frmMemberConsume_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If m_FormSetting IsNot Nothing Then
            m_FormSetting.StoreLastValues()
        End If
        ' Slot 1 of the form's ini settings holds the splitter distance. frmMemberConsume_Load reads the same
        ' slot back and ignores it when it is not numeric.
        g_App.FileManager.Ini.FormSets(Me, 1) = CStr(SplitContainer1.SplitterDistance)
    End Sub

    ''' <summary>
    ''' Both worker search forms, if they were created, get Tag "1" before this form closes.
    ''' </summary>
    Private Sub frmMemberConsume_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If m_frmSalesWorkerSearch IsNot Nothing Then
            m_frmSalesWorkerSearch.Tag = "1"
        End If
        If m_frmSalesWorkerSearch2 IsNot Nothing Then
            m_frmSalesWorkerSearch2.Tag = "1"
        End If
    End Sub

    Private Sub frmMemberConsume_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
    End Sub

    ''' <summary>
    ''' F1 to F6 call their button handlers directly. F7 checks the Enabled state that
    ''' pEnableControls turns off after checkout. F10 syncs the grid into the order before
    ''' previewing the formula report.
    ''' </summary>
    Private Sub frmMemberConsume_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                btnGetCard_Click(sender, e)
            Case Keys.F2
                btnSuspend_Click(sender, e)
            Case Keys.F3
                btnUndoSuspend_Click(sender, e)
            Case Keys.F4
                btnPrint_Click(sender, e)
            Case Keys.F5
                btnClearForm_Click(sender, e)
            Case Keys.F6
                btnOpenMoneyBox_Click(sender, e)
            Case Keys.F7
                If btnCheckOut.Enabled Then btnCheckOut_Click(sender, e)
            Case Keys.F8 ' Select Text Search cursor to the product box
                txtProductCode_btnSearchClickButton()
            Case Keys.F10
                OnUpdateOrderData()
                Dim rpt As New Printing.Operations.RptConsumeFormula(m_OrdHeaderFormula)
                Dim frm As New frmCommonPrint(rpt)
                frm.ShowDialog()
            Case Keys.Escape
                If KList.Visible Then
                    KList.Hide()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Typed characters go to the quick-find popup unless it is already open, the product code box
    ''' has focus, or a grid cell is being edited.
    ''' </summary>
    Private Sub frmMemberConsume_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If KList.Visible = True Then Exit Sub
        If Me.ActiveControl Is Me.SplitContainer1 Then
            If Me.SplitContainer1.ActiveControl Is Me.txtProductCode Then
            ElseIf Me.SplitContainer1.ActiveControl Is grdDetail Then
                If grdDetail.EditorManager.IsStartEditing Then Exit Sub
                pKListKeyPress(sender, e)
            Else
                pKListKeyPress(sender, e)
            End If
        Else
            pKListKeyPress(sender, e)
        End If


    End Sub
    ''' <summary>
    ''' Only letters and digits qualify, compared in upper case, so "a" counts as "A". Typing 7
    ''' opens the popup seeded with "7", and Chr(0) consumes the key so the focused control does not
    ''' also receive it.
    ''' </summary>
    Private Sub pKListKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim KeyChar As Char
        If KList.Visible Then Exit Sub
        KeyChar = UCase(e.KeyChar)
        If (KeyChar >= "A" And KeyChar <= "Z") Or (KeyChar >= "0" And KeyChar <= "9") Then
            Select Case e.KeyChar
                Case Chr(Keys.Back), Chr(Keys.Enter), Chr(Keys.Escape) : Exit Select
                Case "."
                Case Else
                    KList.FirePopList(e.KeyChar)
                    KList.Select() 'End Edit Grid
                    e.KeyChar = Chr(0)
            End Select
        End If
    End Sub

    Private Sub frmMemberConsume_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Reads slot 1 of the form's ini settings, which FormClosed writes, and applies it only
        ' when it is numeric.
        Dim sTemp As String = g_App.FileManager.Ini.FormSets(Me, 1)
        If Len(sTemp) > 0 AndAlso IsNumeric(sTemp) Then
            SplitContainer1.SplitterDistance = CInt(sTemp)
        End If
        ' When loading fails, the form's controls are disabled and the error is shown. EndUpdate
        ' in Finally still clears the updating flag that OnMyFormLoad raised.
        Try
            g_App.DB.BeginTask()
            OnMyFormLoad()
        Catch ex As Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            Me.EndUpdate()
            g_App.DB.EndTask()
        End Try
        Me.txtProductCode.Select()
    End Sub

    ''' <summary>
    ''' Order matters here. The product table and mention dictionary must exist before the tree,
    ''' KList and any OnAddProduct. The grid ID and grid format come before CreateEmptySalesOrder
    ''' fills the grid. The Resize handler is called by hand after EndUpdate, because resize events
    ''' during loading returned early.
    ''' </summary>
    Public Sub OnMyFormLoad()
        BeginUpdate()
        ' When a cache application is present, its variable tables are synchronized before
        ' products are loaded.
        If g_App.HasCacheApp Then g_App.CacheApp.TableCacheManager.MustCacheGroup.SyncVariableTables(False)
        CtlMemberInfo1.BackgroudText = "请先刷卡选择会员。。。 点击下面表格后启用键盘精灵"

        m_ProductTbl = New CProductTbl(g_App, Products.lbeProductType.ptNormal, True)
        m_ProductMentionDict = New Products.CProductMentionDict(m_ProductTbl)

        LoadTreeViews()
        ' KList is initialized from the cached product list, with the product tree icons, only
        ' when C_StartQickFindProduct is set.
        If C_StartQickFindProduct Then
            g_App.CacheContainer.ProductStkListItems.ImageList = g_App.IconManager.MenuItemIcons.GetImageList(VIPCardIcons.lbeMenuImgList.ProductTree)
            KList.Init(g_App.CacheContainer.ProductStkListItems)
        End If
        grdDetail.GridID = "opMemberConsumeList"
        grdDetail.RowHeaders.Visible = False
        CGridFormat.InitNetGrid(grdDetail)
        g_App.CoreParameter.Refresh()
        CreateEmptySalesOrder(m_InitMemberID)

        m_FormSetting = New TFormSetting(g_App, Me)
        m_FormSetting.Add(chkAutoPrint)
        m_FormSetting.Add(chkAutoSendMsg)
        m_FormSetting.ReadlastValues()

        TCommonOperation.gSetAotoSendMsgControl(chkAutoSendMsg)

        lblProductName.Text = ""
        EndUpdate()
        Me.frmMemberConsume_Resize(Me, Nothing)
    End Sub

    ''' <summary>
    ''' In the pure-number barcode mode, products are loaded into the cache and the left tree panel
    ''' is collapsed, so tvLeft_DoubleClick is out of reach. In every other mode, a tree manager is
    ''' built and the product tree is loaded.
    ''' </summary>
    Private Sub LoadTreeViews()
        If g_App.CoreParameter.XF_CheckOutFormOption = VIPCardLibrary.Enums.lbeCheckOutFormOpion.PureNumberMemberBarCodeAndProductBarCode Then
            g_App.CacheContainer.LoadProducts()

            SplitContainer1.Panel1Collapsed = True
            ' 模式一
        Else
            m_CategTreeViewMgr = New TreeViewManager(tvLeft)
            Dim oArgs As New CLoadProductTreeViewArgs(tvLeft, m_CategTreeViewMgr _
           , VIPCardLibrary.Enums.lbeLoadProductOption.AllProducedInStore, True)
            TCommonOperation.gLoadProductTreeView(oArgs)
        End If
    End Sub

    Public Sub SetDefaultFocus()
        ' Any error from SelectAll is ignored.
        On Error Resume Next
        txtProductCode.SelectAll()
    End Sub

    Private WithEvents m_ProductSearch As frmProductSearch

    ''' <summary>
    ''' e carries the chosen product ID. The product is loaded only to show its code and Key in the
    ''' box, and then one unit is added.
    ''' </summary>
    Private Sub m_ProductSearch_ExecUserFunc(ByVal sender As Object, ByVal e As Object) Handles m_ProductSearch.ExecUserFunc
        Dim nProductID As Integer = CType(e, Integer)
        Dim pdr As Products.CProductTbl.CProductRecord = CType(m_ProductTbl.NewRecord(lbeRecordState.rsModified), Products.CProductTbl.CProductRecord)
        pdr.ProductID = nProductID
        pdr.GetDetail()
        txtProductCode.Text = pdr.ProductCode
        txtProductCode.Key = nProductID
        OnAddProduct(nProductID, 1)
    End Sub

    Private Sub txtProductCode_TextBoxKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProductCode.TextBoxKeyDown
        ' Enter first validates the typed code, which sets Key, and then adds it, so a code can be
        ' scanned or typed without leaving the box.
        If e.KeyCode = Keys.Enter Then
            txtProductCode_TextBoxValidated(sender, e)
            btnAddProduct_Click(sender, Nothing)
            txtProductCode.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Adds one unit of the product in txtProductCode.Key. An empty box adds nothing, and a Key
    ''' below 1 is rejected inside OnAddProduct.
    ''' </summary>
    Private Sub btnAddProduct_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddProduct.Click
        If Len(txtProductCode.Text) = 0 Then Exit Sub
        Try
            g_App.DB.BeginTask()
            OnAddProduct(CInt(txtProductCode.Key), 1)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    ''' <summary>
    ''' The search form is created on first use and reused afterwards.
    ''' </summary>
    Private Sub txtProductCode_btnSearchClickButton() Handles txtProductCode.btnSearchClickButton
        If m_ProductSearch Is Nothing Then
            m_ProductSearch = New frmProductSearch(Me, VIPCardLibrary.Enums.lbeProductViewMode.vmGrid)
            m_ProductSearch.AutoAdjustFormSize()
        End If
        txtProductCode.ShowInsightWindow(m_ProductSearch)
        SetDefaultFocus()
    End Sub

    ''' <summary>
    ''' The node name is parsed as the product ID, and only nodes whose text contains both "(" and
    ''' ")" add a product. In the stopped state, a new walk-in order is started first.
    ''' </summary>
    Private Sub tvLeft_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvLeft.DoubleClick
        Dim tn As TreeNode = tvLeft.SelectedNode
        If tn Is Nothing Then Exit Sub
        If m_IsStoppedState Then
            CreateEmptySalesOrder(0)
        End If
        Dim nProductID As Integer = CInt(TxtToNum(tn.Name))
        If InStr(tn.Text, "(", CompareMethod.Text) > 0 _
            AndAlso InStr(tn.Text, ")", CompareMethod.Text) > 0 _
            Then
            Try
                g_App.DB.BeginTask()
                OnAddProduct(nProductID, 1)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Nothing)
            Finally
                g_App.DB.EndTask()
            End Try
        End If
    End Sub


    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            MyBase.BackColor = Value
        End Set
    End Property

    Private Sub txtProductCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProductCode.Load

    End Sub

    ''' <summary>
    ''' Changing the member keeps the current lines. Each row's product, price, quantity, worker,
    ''' pointed flag and worker-split table are captured before CreateEmptySalesOrder clears the
    ''' grid, and then re-added for the new member. In the stopped state, the new member starts with
    ''' an empty order.
    ''' </summary>
    Private Sub btnGetCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetCard.Click
        Dim f As New frmGetMemberRecord
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim pdr As CSalesOrderDetailFormula
            Dim pMemberQty As Products.TProductQtyOnly
            Dim listResult As List(Of Products.TProductQtyOnly) = Nothing
            If Not m_IsStoppedState Then
                listResult = New List(Of Products.TProductQtyOnly)
                For i As Integer = 0 To grdDetail.Rows.UBound
                    Dim dr As beldeLio.lbnCommon.ExportedRow = grdDetail.Rows(i)
                    pMemberQty = New Products.TProductQtyOnly(CInt(dr("ProductID").Value) _
                            , CSng(dr("UnitPrice").NumericValue) _
                            , CSng(dr("QtyOrdered").NumericValue))

                    ' A split line holds -999 here. OnAddProduct only assigns worker IDs above 0,
                    ' so -999 or 0 leave the re-added line's worker to OnAddProduct's own
                    ' defaults.
                    pMemberQty.SalesWorkerID = CInt(dr(C_SalesWorkerID).NumericValue)
                    Dim sdr As Order.CSalesOrderDetailTbl.CSalesOrderDetailRecord = CType(dr.Tag, Order.CSalesOrderDetailTbl.CSalesOrderDetailRecord)
                    pMemberQty.SalesWorkerPointed = sdr.SalesWorkerPointed
                    pdr = CType(m_OrdHeaderFormula.ItemByProduct(pMemberQty.ProductID), CSalesOrderDetailFormula)
                    ' The line's worker-split table is held in Tag, so it outlives
                    ' CreateEmptySalesOrder replacing the formulas.
                    pMemberQty.Tag = pdr.ProductMentionTblWorker
                    listResult.Add(pMemberQty)
                Next
            End If

            CreateEmptySalesOrder(f.MemberRecord.MemberID)

            Dim oProductMentionTblEx As Products.CProductMentionTblEx = Nothing

            If listResult IsNot Nothing Then
                For i As Integer = 0 To listResult.Count - 1
                    pMemberQty = listResult(i)
                    ' The captured unit price is not passed on (-1). The line is repriced for the
                    ' new member, while quantity, worker and pointed flag carry over. A fractional
                    ' quantity is kept, so 2.5 stays 2.5.
                    OnAddProduct(pMemberQty.ProductID, pMemberQty.Qty, -1, pMemberQty.SalesWorkerID, pMemberQty.SalesWorkerPointed)
                    pdr = CType(m_OrdHeaderFormula.ItemByProduct(pMemberQty.ProductID), CSalesOrderDetailFormula)
                    oProductMentionTblEx = CType(pMemberQty.Tag, Products.CProductMentionTblEx)
                    ' The new line's split table is emptied before the captured one is copied in.
                    ' A line without a captured table ends with an empty split.
                    pdr.ProductMentionTblWorker.Rows.Clear()
                    If oProductMentionTblEx IsNot Nothing Then
                        pdr.ProductMentionTblWorker.CopyFrom(oProductMentionTblEx)
                    End If
                Next
            End If

        End If
    End Sub

    ''' <summary>
    ''' An empty grid is not suspended. The reason dialog is pre-filled with the last note. The
    ''' header is copied into a new cache header with the note, every detail line goes into the
    ''' cache detail table, and all of it is submitted in one transaction. Only on success is a new
    ''' empty order started.
    ''' </summary>
    Private Sub btnSuspend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuspend.Click
        If grdDetail.Rows.Count < 1 Then Exit Sub
        Dim sTemp As String = g_App.AppService.GlobalValue(Me.Name & "_Note")
        Dim frm As New frmSuspendReason(sTemp)
        If frm.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

        Dim sNote As String = frm.OrderNote
        Dim oHCache As CSalesOrderHeaderCacheTbl = New CSalesOrderHeaderCacheTbl(g_App, m_SalesOrderHeaderTbl.OrderType)
        Dim oCache As CSalesOrderDetailCacheTbl = CType(oHCache.OrderDetailTbl, CSalesOrderDetailCacheTbl)
        Dim odr As CSalesOrderDetailTbl.CSalesOrderDetailRecord = Nothing
        Dim oLister As New TBatchSubmit(g_App)

        Dim pdr As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = CType(oHCache.NewRecord(lbeRecordState.rsAdded), CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
        ' The cache header is created before the sync. If OnUpdateOrderData fails, the handler
        ' exits before anything is submitted or the note is saved.
        oHCache.CurRecord = pdr
        If Not OnUpdateOrderData() Then Exit Sub
        pdr.CopyFrom(m_CurSalesOrderHRecord)
        pdr.OrderNote = sNote
        oLister.Add(pdr)
        With m_CurSalesOrderHRecord.OrderDetailTbl
            For i As Integer = 0 To .Rows.UBound
                odr = CType(oCache.NewRecord(lbeRecordState.rsAdded), CSalesOrderDetailTbl.CSalesOrderDetailRecord)
                odr.CopyFrom(.Rows(i))
                oCache.Rows.AddObject(odr, -1)
                oLister.Add(odr)
            Next
        End With

        g_App.DB.BeginTransaction()
        oLister.SubmitExtend(False)
        ' Failure is detected through the DB error collection after SubmitExtend, not through an
        ' exception, and the current order is then kept on screen.
        If g_App.DB.Errors.Count() > 0 Then
            g_App.DB.RollbackTransaction()
            g_App.DB.DisplayErrorMsgIfExist()
        Else
            g_App.DB.CommitTransaction()
            CreateEmptySalesOrder(0)
        End If

        ' The note is saved for the next suspend whether the transaction was committed or rolled
        ' back.
        g_App.AppService.GlobalValue(Me.Name & "_Note") = sNote

    End Sub

    Private Sub btnUndoSuspend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndoSuspend.Click
        Dim frm As New frmSuspendOrder(Me)
        If frm.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Prints the current order on demand. pEnableControls enables this button only in the
        ' stopped state after checkout, while F4 calls the handler directly.
        If m_CurSalesOrderHRecord Is Nothing Then Exit Sub

        Dim rpt As New Printing.Operations.CNormalConsumePrint(m_CurSalesOrderHRecord)
        Dim frm As New frmCommonPrint(rpt)
        frm.ShowDialog()
    End Sub

    Private Sub PrintReportAuto()
        If m_CurSalesOrderHRecord Is Nothing Then Exit Sub
        Try
            ' The system log entry is written before the auto-print check, so it is recorded even
            ' when automatic printing is off.
            Dim sLogText As String = m_OrdHeaderFormula.MemberRecord.GetSysLogText & "," & m_OrdHeaderFormula.SalesOrderHeaderRecord.GetSysLogText
            g_App.AddSysLog(lbeLogOpType.ConsumeAndIn, sLogText)

            If Not chkAutoPrint.Checked Then Exit Sub

            Dim rpt As New Printing.Operations.CNormalConsumePrint(m_CurSalesOrderHRecord)
            Dim frm As New frmCommonPrint(rpt)
            frm.PrintReportAuto()
            ' After printing, the cash drawer opens only when it is enabled and MoneyBoxAutoPopup
            ' is above 0. Any error is shown, but it does not undo the payment.
            If g_App.Hardware.HardwareSettingRecord.MoneyBoxEnabled = lbeYesNo.lbeYes _
                AndAlso g_App.Hardware.HardwareSettingRecord.MoneyBoxAutoPopup > 0 Then
                btnOpenMoneyBox_Click(Me, Nothing)
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        End Try
    End Sub

    Private Sub btnClearForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearForm.Click
        CreateEmptySalesOrder(0)
    End Sub

    Private Sub btnCheckOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckOut.Click
        ' Checkout needs at least one line and a successful grid sync. The payment form is the
        ' simple one or the full one, depending on EnableSimplePayMode.
        If grdDetail.Rows.Count < 1 Then
            MsgBox("至少要输入一项产品！", MsgBoxStyle.Critical, Nothing)
            Exit Sub
        End If
        If Not OnUpdateOrderData() Then Exit Sub

        Dim oArgs As New CTermsPaymentArgs(m_OrdHeaderFormula, m_CurSalesOrderHRecord)

        Dim f As Form
        If g_App.CoreParameter.EnableSimplePayMode Then
            f = New frmTermsPaymentSimple(oArgs)
        Else
            f = New frmTermsPayment(oArgs)
        End If
        ' Only an OK from the payment form continues, with automatic upgrade, a message for a
        ' non-walk-in member when enabled, logging and printing. The upgrade message returned in
        ' sResult is not used here.
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim sResult As String = ""
            OnMemberAutoUpgrade(m_OrdHeaderFormula.MemberRecord, sResult)
            If chkAutoSendMsg.Checked AndAlso Not m_MemberRecord.IsFIT AndAlso g_App.MsgSupplier.MsgEnabled Then
                pSendMemberMsg()
            End If
            PrintReportAuto()
            ' On single-PC versions, or when the parameter asks for it, the finished order stays
            ' visible. The member is reloaded so the panel shows balances after payment, and
            ' editing stays disabled until a new order starts.
            If g_App.VersionInfo.IsSinglePCVersion OrElse g_App.CoreParameter.PlaceParams.结帐后是否设置为停用状态 = lbeYesNo.lbeYes Then
                m_OrdHeaderFormula.MemberRecord.GetDetail()
                m_OrdHeaderFormula.MemberRecord.MemberDataRecord.GetDetail() ' for multicard enquiry
                CtlMemberInfo1.SetValuesToControl(m_OrdHeaderFormula.MemberRecord)
                pEnableControls(False)
                m_IsStoppedState = True
            Else
                CreateEmptySalesOrder(0)
            End If

        End If
    End Sub

    ''' <summary>
    ''' After the member's consume message, each introducer who is not a walk-in member gets a
    ''' direct message with the score gained, the account score and the shop name. This happens only
    ''' when the introducer function is on and the formula has an introducer table.
    ''' </summary>
    Private Sub pSendMemberMsg()
        If m_MsgSender Is Nothing Then m_MsgSender = New CMsgSender(g_App)
        ' 发送短信
        m_MsgSender.SendMemberConsumeMsg(C_FuncKey, m_MemberRecord.MemberID, m_OrdHeaderFormula.SalesOrderHeaderRecord)
        Dim sMsgText As String = ""
        ' A 24-hour time, so quarter past two in the afternoon reads "14:15".
        Dim sTime As String = Format(Now(), "HH:mm")
        Dim sEMoneyNumericValue As String = ""
        Dim sShopName As String = g_App.OpShop.ShopName

        If g_App.RegistryInfo.AllowIntroducerFunc > 0 AndAlso m_OrdHeaderFormula.IntroducerTbl IsNot Nothing Then
            Dim tbl As CMemberTbl = m_OrdHeaderFormula.IntroducerTbl
            For i As Integer = 0 To tbl.Rows.UBound
                Dim pdr As CMemberTbl.CMemberRecord = CType(tbl.Rows(i), CMemberTbl.CMemberRecord)
                If Not pdr.IsFIT Then
                    sEMoneyNumericValue = CStr(pdr.MemberDataRecord.IncreaseData.StoredScoreQty)
                    sMsgText = "遵敬的客户：" & pdr.MemberName & ",您尾号为" & MyRight(pdr.CardNo, 5) & "会员卡，于" & sTime & _
                                          "获赠:" & sEMoneyNumericValue & "分(下线交易）,帐户积分" & CStr(pdr.MemberDataRecord.StoredScoreQty) & "," & sShopName
                    ' The receivers are cleared before each direct send, so every pass of the loop
                    ' starts from an empty receiver list.
                    m_MsgSender.ClearReceivers()
                    m_MsgSender.SendMsgDirectly(sMsgText, pdr.GetMobilePhoneNo)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' The print button always takes the opposite state to the editing controls, so it is usable
    ''' only while editing is disabled.
    ''' </summary>
    Private Sub pEnableControls(ByVal bEnabled As Boolean)
        grdDetail.Enabled = bEnabled
        Me.txtProductCode.Enabled = bEnabled

        btnCheckOut.Enabled = bEnabled
        btnPrint.Enabled = Not bEnabled

    End Sub

    ''' <summary>
    ''' A new empty consumption order for the member (0: walk-in customer): the member read, the
    ''' order record and its formula made, the grid emptied, the stopped state left.
    ''' </summary>
    Private Sub CreateEmptySalesOrder(ByVal nMemberID As Integer)
        ' The grid is emptied first. Leaving the stopped state re-enables the editing controls.
        grdDetail.Clear()
        If m_IsStoppedState Then
            pEnableControls(True)
            m_IsStoppedState = False
        End If
        ' Member ID 0 is passed to gGetMemberRecord like any other ID, and the resulting record's
        ' ID is written into the order header.
        m_MemberRecord = gGetMemberRecord(m_MemberTbl, nMemberID)

        If m_SalesOrderHeaderTbl Is Nothing Then
            m_SalesOrderHeaderTbl = New CSalesOrderHeaderTbl(g_App, lbeSalesOrderType.Consume)
            ' MemberSex is bound to txtMemberSex once, when the header table is created.
            ' SetValuesToControls then pushes each new record's sex into it.
            m_SalesOrderHeaderTbl.Fields("MemberSex").AttachControl(txtMemberSex)
        End If
        m_CurSalesOrderHRecord = CType(m_SalesOrderHeaderTbl.NewRecord(lbeRecordState.rsAdded), CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
        m_SalesOrderHeaderTbl.CurRecord = m_CurSalesOrderHRecord
        m_CurSalesOrderHRecord.ShopID = g_App.OpShopID
        m_CurSalesOrderHRecord.MemberID = m_MemberRecord.MemberID
        m_CurSalesOrderHRecord.MemberSex = CType(m_MemberRecord.IntValue("Sex"), lbeSex)
        m_CurSalesOrderHRecord.SetValuesToControls()
        ' Each order gets a new header formula over the new header record and the member, so old
        ' line formulas are never reused.
        m_OrdHeaderFormula = New CSalesOrderHeaderFormula(m_CurSalesOrderHRecord, m_MemberRecord)

        With m_CurSalesOrderHRecord.OrderDetailTbl
            .Rows.Clear()
            ' FillGrid with an empty DataTable rebuilds the columns. OnAfterFilledGrid must
            ' follow, because OnCalcTotal writes footers for ProductName, LineAmountDiscount,
            ' QtyOrdered and StoredScoreQty.
            .FillGrid(grdDetail, CType(Nothing, DataTable))
        End With
        OnAfterFilledGrid()
        CtlMemberInfo1.SetValuesToControl(m_MemberRecord)
        OnCalcTotal()
    End Sub


    ''' <summary>
    ''' Makes the header current and copies the member and sex from the form. It then rebuilds the
    ''' detail table from the grid in display order, numbering lines from 1, so three rows get 1, 2
    ''' and 3. Returns False after showing any error, and every caller then stops.
    ''' </summary>
    Private Function OnUpdateOrderData() As Boolean
        Dim r As CSalesOrderDetailTbl.CSalesOrderDetailRecord
        Dim dr As beldeLio.lbnCommon.ExportedRow

        Try
            CType(m_SalesOrderHeaderTbl, TMainTable).CurRecord = m_CurSalesOrderHRecord
            m_CurSalesOrderHRecord.MemberID = m_OrdHeaderFormula.MemberRecord.MemberID
            ' The displayed sex text is mapped back to its enum key through the field's combo
            ' items.
            m_CurSalesOrderHRecord.MemberSex = CType(m_SalesOrderHeaderTbl.Fields("MemberSex").ComboBoxFillItems.GetKey(CStr(txtMemberSex.EditorValue)), VIPCardLibrary.Enums.lbeSex)

            m_SalesOrderHeaderTbl.OrderDetailTbl.Rows.Clear()
            For i As Integer = 0 To grdDetail.Rows.UBound
                dr = grdDetail.Rows(i)
                r = CType(dr.Tag, CSalesOrderDetailTbl.CSalesOrderDetailRecord)
                r.GetValuesFromGridRow(dr, False)
                r.LineNumber = CShort(i + 1)
                m_SalesOrderHeaderTbl.OrderDetailTbl.Rows.AddObject(r, -1)
            Next
            ' When editing the total is allowed, the typed total and score replace the computed
            ' ones, so a computed 103.5 typed as 100 is stored as 100.
            If g_App.CoreParameter.ConsumeParams.是否允许修改总金额 = lbeYesNo.lbeYes Then
                m_CurSalesOrderHRecord.TotalAmountDiscount = CSng(txtTotalAmountDiscount.EditorNumericValue)
                m_CurSalesOrderHRecord.StoredScoreQty = CSng(txtTotalScoreQty.EditorNumericValue)
            End If
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Each search form is created on first use with the same arguments and then kept for the
    ''' form's lifetime.
    ''' </summary>
    Private Function GetfrmSalesWorkerSearch() As frmSalesWorkerSearch
        If m_frmSalesWorkerSearch Is Nothing Then
            m_frmSalesWorkerSearch = New frmSalesWorkerSearch(1, lbeWorkerEnquiryType.Combined)
        End If
        Return m_frmSalesWorkerSearch
    End Function

    Private Function GetfrmSalesWorkerSearch2() As frmSalesWorkerSearch
        If m_frmSalesWorkerSearch2 Is Nothing Then
            m_frmSalesWorkerSearch2 = New frmSalesWorkerSearch(1, lbeWorkerEnquiryType.Combined)
        End If
        Return m_frmSalesWorkerSearch2
    End Function

    ''' <summary>
    ''' FindWorkerBtn in multi-mention mode, for a product with mention rows, opens the split
    ''' editor. On OK, SalesWorkerID becomes -999 if any worker was split in and 0 otherwise. In all
    ''' other cases, the single-worker popup opens, pre-set to the line's worker, and the choice
    ''' comes back through grdDetail_InsightExecUserFunc. DeleteBtn removes the line's formula,
    ''' record and row.
    ''' </summary>
    Private Sub grdDetail_CellButtonClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grdDetail.CellButtonClick
        If Not grdDetail.RowIsValid(e.RowIndex) Then Exit Sub
        Dim dr As beldeLio.lbnCommon.ExportedRow = grdDetail.Rows(e.RowIndex)
        Dim sCell As String = grdDetail.Columns(e.ColumnIndex).Name
        If sCell = "FindWorkerBtn" Then
            Dim sdr As Order.CSalesOrderDetailTbl.CSalesOrderDetailRecord = CType(dr.Tag, Order.CSalesOrderDetailTbl.CSalesOrderDetailRecord)
            If g_App.RegistryInfo.MustMultiMention Then
                Dim oMentionTbl As Products.CProductMentionTblEx = m_ProductMentionDict.SafeAdd(sdr.ProductID)
                If oMentionTbl.Rows.Count > 0 Then
                    Dim pdr As CSalesOrderDetailFormula = CType(m_OrdHeaderFormula.ItemByProduct(sdr.ProductID), CSalesOrderDetailFormula)
                    Dim frm As New frmWorkerMentionDetail(oMentionTbl, GetfrmSalesWorkerSearch2, pdr.ProductMentionTblWorker)
                    grdDetail.ShowChildForm(frm, False, True)
                    If frm.DialogResult = Windows.Forms.DialogResult.OK Then
                        If pdr.ProductMentionTblWorker.Rows.Count > 0 Then
                            sdr.SalesWorkerID = C_MultiMentioned
                            dr.Item(C_SalesWorkerID).Value = C_MultiMentioned
                        Else
                            sdr.SalesWorkerID = 0
                            dr.Item(C_SalesWorkerID).Value = 0
                        End If
                        ' The line's 提成 follows the split, then the order's totals.
                        pdr.CalculateFts()
                        sdr.SetValuesToGridRow(dr)
                        m_OrdHeaderFormula.CalculateFts()
                        OnCalcTotal()
                        grdDetail.RefreshMe()
                    End If
                Else
                    grdDetail.ShowInsightWindow(Me.GetfrmSalesWorkerSearch, False)
                    ' The popup is pre-set to the line's current worker and pointed flag.
                    Me.GetfrmSalesWorkerSearch.UpdateSelectedWorker(sdr.SalesWorkerID, sdr.SalesWorkerPointed)
                End If
            Else
                grdDetail.ShowInsightWindow(Me.GetfrmSalesWorkerSearch, False)
                Me.GetfrmSalesWorkerSearch.UpdateSelectedWorker(sdr.SalesWorkerID, sdr.SalesWorkerPointed)
            End If

        ElseIf sCell = "DeleteBtn" Then
            Dim sdr As Order.CSalesOrderDetailTbl.CSalesOrderDetailRecord = CType(dr.Tag, Order.CSalesOrderDetailTbl.CSalesOrderDetailRecord)
            ' The formula is removed before OnCalcTotal, so the header recalculation no longer
            ' counts the deleted line.
            m_OrdHeaderFormula.Remove(sdr.ProductID)
            m_SalesOrderHeaderTbl.OrderDetailTbl.Rows.Remove(sdr)
            grdDetail.Rows.Remove(e.RowIndex)
            Me.pAdjustGridColumnWidths("")
            OnCalcTotal()
        End If
    End Sub

    ''' <summary>
    ''' sender carries the chosen worker ID and e the pointed flag, and the current cell's row is
    ''' the target. When both match the row, nothing changes. Otherwise the cell and record are
    ''' updated, calculation parameters are reloaded for the new worker, and the line and then the
    ''' order are recalculated.
    ''' </summary>
    Private Sub grdDetail_InsightExecUserFunc(ByVal sender As System.Object, ByVal e As Object) Handles grdDetail.InsightExecUserFunc

        Dim dr As beldeLio.lbnCommon.ExportedRow = grdDetail.CurrentCell.Row
        Dim n As Integer = CInt(TxtToNum(CStr(dr(C_SalesWorkerID).Value)))
        Dim nWorkerID As Integer = CInt(sender)
        Dim bPointed As Boolean = CBool(e)
        Dim sdr As Order.CSalesOrderDetailTbl.CSalesOrderDetailRecord = CType(dr.Tag, Order.CSalesOrderDetailTbl.CSalesOrderDetailRecord)
        ' A row showing worker 5, not pointed, with the same choice returned, is left untouched.
        If n = nWorkerID AndAlso sdr.SalesWorkerPointed = bPointed Then Exit Sub
        grdDetail.BeginUpdate()
        dr.Item(C_SalesWorkerID).Value = nWorkerID
        sdr.GetValuesFromGridRow(dr, False)
        sdr.SalesWorkerPointed = bPointed


        m_OrdDetailFormula = CType(m_OrdHeaderFormula.ItemByProduct(sdr.ProductID), CSalesOrderDetailFormula)
        m_OrdDetailFormula.LoadCalcParameters()
        m_OrdDetailFormula.CalculateFts()
        sdr.SetValuesToGridRow(dr)

        m_OrdHeaderFormula.CalculateFts()
        grdDetail.EndUpdate(True)
        OnCalcTotal()
    End Sub

    Private Sub grdDetail_CellValidated(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.CellEventArgs) Handles grdDetail.CellValidated
        ' Every validated cell in a valid row runs OnModifyRowQty with the row's quantity text.
        ' Edits to other cells are therefore picked up and recalculated too.
        If Not grdDetail.RowIsValid(e.RowIndex) Then Exit Sub
        Dim dr As beldeLio.lbnCommon.ExportedRow = grdDetail.Rows(e.RowIndex)
        OnModifyRowQty(dr, CSng(TxtToNum(CStr(dr.Item("QtyOrdered").Value))))

    End Sub

    ''' <summary>
    ''' Resolves the typed code through GetDetailExtend. An unknown code shows an error, fills the
    ''' box from the record and selects it for retyping. A stopped product clears the box and sets
    ''' Key to 0, so the add that follows Enter exits on the empty text. A normal product sets Key
    ''' and the product code.
    ''' </summary>
    Private Sub txtProductCode_TextBoxValidated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProductCode.TextBoxValidated
        Dim sProductCode As String = txtProductCode.Text
        If Len(txtProductCode.Text) < 1 Then Exit Sub
        Dim r As Products.CProductTbl.CProductRecord
        r = CType(m_ProductTbl.NewRecord(lbeRecordState.rsModified), Products.CProductTbl.CProductRecord)
        If Not r.GetDetailExtend(sProductCode) Then
            MsgBox("产品代码不存在!", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            txtProductCode.Key = r.ProductID
            txtProductCode.Text = r.ProductCode
            txtProductCode.TextBoxSelect()
        Else
            If r.State <> lbeProductState.psNormal Then
                txtProductCode.Key = 0
                txtProductCode.Text = ""
                MsgBox("产品已被停用！", MsgBoxStyle.Critical, Nothing)
            Else
                txtProductCode.Key = r.ProductID
                txtProductCode.Text = r.ProductCode
            End If
        End If
    End Sub

    ''' <summary>
    ''' Integer cell values are shown as text. The system fill lists named after the column are
    ''' tried first, then the detail field's combo items. Nothing is formatted before the header
    ''' table exists.
    ''' </summary>
    Private Sub grdDetail_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grdDetail.CellFormatting
        If m_SalesOrderHeaderTbl IsNot Nothing Then
            Dim oTable As TIntKeyValueList = g_App.GetSysFillItems(e.Cell.Column.Name)
            If oTable IsNot Nothing Then
                e.Value = oTable.GetValue(CInt(e.Value))
            Else
                Dim f As lbDataAccessHelper.lbnDataAccess.TField = Nothing
                If m_SalesOrderHeaderTbl.OrderDetailTbl.Fields.TryGetValue(e.Cell.Column.Name, f) Then
                    If f.HasComboBoxFillItems Then
                        e.Value = f.ComboBoxFillItems.GetValue(CType(e.Value, Integer))
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The IProductGet entry point adds one unit per call. AddProducts goes through the IDs in
    ''' order, so passing 7, 7, 9 into an empty order gives product 7 with quantity 2 and product 9
    ''' with quantity 1.
    ''' </summary>
    Public Function AddProduct(ByVal nProductID As Integer) As Boolean Implements IProductGet.AddProduct
        OnAddProduct(nProductID, 1)
    End Function

    Public Function AddProducts(ByVal arrProductID() As Integer) As Boolean Implements IProductGet.AddProducts
        For i As Integer = 0 To arrProductID.GetUpperBound(0)
            AddProduct(arrProductID(i))
        Next
    End Function

    Public ReadOnly Property Caller() As Object Implements IProductGet.Caller
        Get
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' Always reports single selection to callers of the interface.
    ''' </summary>
    Public Function IsMultiSelected() As Boolean Implements IProductGet.IsMultiSelected
        Return False
    End Function

    ''' <summary>
    ''' The product name appears as the label text and as the ErrorProvider's tooltip, with the
    ''' product icon placed to the left of the label.
    ''' </summary>
    Private Sub OnSetProductName(ByVal oDetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord)
        With ErrorProvider1
            If .Icon IsNot g_App.IconManager.ProductIcon(VIPCardIcons.lbeIconSize.Small) Then .Icon = g_App.IconManager.ProductIcon(VIPCardIcons.lbeIconSize.Small)
            .Icon = g_App.IconManager.ProductIcon(VIPCardIcons.lbeIconSize.Small)
            .SetIconAlignment(lblProductName, ErrorIconAlignment.MiddleLeft)
            .SetError(Me.lblProductName, oDetailRecord.ProductName)
        End With
        lblProductName.Text = oDetailRecord.ProductName
    End Sub

    ''' <summary>
    ''' Returns False without trying for Nothing or a walk-in member. The upgrade table is loaded on
    ''' the first checkout and reused afterwards, and CMemberUpgradeOp reports its message through
    ''' rtMsg.
    ''' </summary>
    Private Function OnMemberAutoUpgrade(ByVal oMemberRecord As CMemberTbl.CMemberRecord, ByRef rtMsg As String) As Boolean
        If oMemberRecord Is Nothing Then Return False
        If oMemberRecord.IsFIT Then Return False

        If m_MemberUpgradeTbl Is Nothing Then
            m_MemberUpgradeTbl = New CMemberUpgradeTbl(g_App)
            m_MemberUpgradeTbl.LoadFromTable()
        End If
        Dim oAutoUpgradeOp As New VIPCardLibrary.Arithmetic.CMemberUpgradeOp(g_App)
        Return oAutoUpgradeOp.AutoUpgrade(m_MemberUpgradeTbl, oMemberRecord, rtMsg)
    End Function

    ''' <summary>
    ''' KList width follows the longest item in the product list, clamped between 400 and half the
    ''' screen width. On a 1366 wide screen, a measured 300 becomes 400 and a measured 900 becomes
    ''' 683. The popup is anchored 3 pixels in from the right edge and the bottom of
    ''' TableLayoutPanel3, and it moves only when both coordinates are positive.
    ''' </summary>
    Private Sub frmMemberConsume_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If IsUpdating() Then Exit Sub
        ' Errors in this handler are skipped statement by statement.
        On Error Resume Next
        Dim nSizeChars As Integer = g_App.CacheContainer.ProductStkListItems.StkListBoxColumns.GetListMaxCharsCount
        Dim nWidth As Integer = KList.MeasureWidth(nSizeChars)
        If nWidth < 400 Then nWidth = 400
        If nWidth > VIPCardLibrary.PCInfo.GetScreenSize.Width / 2 Then nWidth = CInt(VIPCardLibrary.PCInfo.GetScreenSize.Width / 2)
        KList.Width = nWidth
        Dim ntX As Integer = Me.ClientSize.Width - nWidth - 3 - 3
        Dim ntY As Integer = Me.TableLayoutPanel3.Height - KList.Height - 3
        If ntX > 0 AndAlso ntY > 0 Then KList.Location = New System.Drawing.Point(ntX, ntY)
        pAdjustGridColumnWidths("")
    End Sub

    Private Sub KList_OK(ByVal oStkListBoxItemObject As lbDataAccessHelper.lbnDataAccess.PopupList.IStkListBoxItemObject) Handles KList.OK
        If oStkListBoxItemObject IsNot Nothing Then
            ' The item's related record is cast to a product main field record, and one unit of
            ' its product is added.
            Dim pdr As Products.CProductMainFieldTbl.CProductMainFieldRecord = CType(oStkListBoxItemObject.RelatedRecord, Products.CProductMainFieldTbl.CProductMainFieldRecord)
            Me.AddProduct(pdr.ProductID)
        End If
    End Sub

    Private Sub SplitContainer1_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        If IsUpdating() Then Exit Sub
        ' Only ProductName is auto-sized, and it is re-expanded when its width changed.
        pAdjustGridColumnWidths("ProductName")
    End Sub

    Private Sub btnOpenMoneyBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenMoneyBox.Click
        Dim oHardwareSetting As VIPCardLibrary.Sys.CHardwareSettingTbl.CHardwareSettingRecord = g_App.Hardware.HardwareSettingRecord
        ' Does nothing when the cash drawer is disabled. The LPT setting opens it on LPT1.
        ' Otherwise the open command goes out through the customer display port, and the 2400 baud
        ' default is then replaced by the configured rate.
        If oHardwareSetting.MoneyBoxEnabled = lbeYesNo.lbeYes Then
            Dim sPortName As String = ""
            Dim nBaudRate As Integer = 2400
            If oHardwareSetting.MoneyBoxStartBy = lbeHardwareType.ht_LPT Then
                VIPCardHardwareLib.lbnDevices.LPT.OpenMoneyBox("LPT1")
            Else
                sPortName = oHardwareSetting.GetCustomerDisplayPortNumName
                nBaudRate = oHardwareSetting.CustomerDisplayBaudRate
                VIPCardHardwareLib.lbnDevices.Display.TCustomerDisplayFunc.SendTestData(Nothing, VIPCardHardwareLib.lbnDevices.Display.CustomerDispiayType.OpenMoneyBox, "", sPortName, nBaudRate)
            End If
        End If
        oHardwareSetting = Nothing
    End Sub

    ''' <summary>
    ''' Created in OnMyFormLoad and filled lazily by SafeAdd with one mention table per product ID.
    ''' </summary>
    Private m_ProductMentionDict As Products.CProductMentionDict
    Private m_IsUpdating As Boolean
End Class
