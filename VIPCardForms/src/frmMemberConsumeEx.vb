' Runs a point-of-sale checkout screen for member consumption: the cashier picks a member, then
' adds products from the code box, the search window, the category tree or the KList popup into
' the detail grid. Each grid row keeps its order detail record in Tag, and a header formula
' holding one detail formula per product recomputes line amounts and order totals after every
' change. CreateEmptySalesOrder replaces the member, order record and formula together. Every add,
' quantity edit, worker change or discount then updates the record and its formula before
' OnCalcTotal refreshes the footers and total boxes. At checkout OnUpdateOrderData copies the grid
' back into the order before payment, upgrade, messages and printing; suspending saves a copy of
' the order in a transaction. The BeginUpdate/EndUpdate flag keeps resize and column-width work
' from running while the form is being built.
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sales.Order
Imports VIPCardLibrary
Imports VIPCardForms.Printing.Operations
Imports VIPCardForms.Operations
Imports VIPCardLibrary.Formulas
Imports VIPCardLibrary.Products
Imports beldeLio
Imports VIPCardLibrary.Sales
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Arithmetic

Partial Public Class frmMemberConsumeEx
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent
    Implements IProductGet

    ''' <summary>
    ''' Serves as the toolbar function key, as the prefix of the grid ID (C_FuncKey &amp; "List")
    ''' and as the key passed to the consumption message sender.
    ''' </summary>
    Public Const C_FuncKey As String = "opMemberConsume"
    ''' <summary>
    ''' Name of the grid column that holds a line's salesperson; OnAfterFilledGrid inserts the
    ''' "FindWorkerBtn" button column right after it.
    ''' </summary>
    Private Const C_SalesWorkerID As String = "SalesWorkerID"
    Private Const C_Pointed As String = "Pointed"

    ''' <summary>
    ''' Stored in SalesWorkerID when a line's commission is split over several workers. Because it
    ''' is negative, the nSalesWorkerID &gt; 0 tests in OnAddProduct never treat it as a single
    ''' worker. When btnGetCard_Click replays such a line, the split is restored by copying the
    ''' mention table instead.
    ''' </summary>
    Private Const C_MultiMentioned As Integer = -999

    ''' <summary>
    ''' Created in OnMyFormLoad and used to make product records for lookups; the detail grid, the
    ''' product enquiry and the grid-control dialog all depend on it, so none of them work before
    ''' the form has loaded.
    ''' </summary>
    Private m_ProductTbl As CProductTbl
    Private m_ProductEnquiry As CProductEnquiry
    Private m_MemberTbl As CMemberTbl
    ''' <summary>
    ''' Member passed to the second constructor; OnMyFormLoad opens the first order for it. It stays
    ''' 0 with the default constructor, which gives a walk-in order.
    ''' </summary>
    Private m_InitMemberID As Integer

    ''' <summary>
    ''' Created only when the checkout option is neither tree view nor key list; in the other cases
    ''' it stays Nothing.
    ''' </summary>
    Private WithEvents m_CategTreeViewMgr As lbDataAccessHelper.lbnDragTree.TreeViewManager

    ''' <summary>
    ''' Created once by the first CreateEmptySalesOrder and reused for every later order.
    ''' OnUpdateOrderData rebuilds its OrderDetailTbl from the grid rows before payment or
    ''' suspension.
    ''' </summary>
    Private m_SalesOrderHeaderTbl As CSalesOrderHeaderTbl
    Private m_MemberRecord As CMemberTbl.CMemberRecord
    Private m_CurSalesOrderHRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
    ''' <summary>
    ''' Keyed by ProductID (ItemByProduct, ContainsKey and Remove all take a product ID), so each
    ''' product has exactly one grid line and one detail formula per order.
    ''' </summary>
    Private m_OrdHeaderFormula As CSalesOrderHeaderFormula
    ''' <summary>
    ''' Scratch reference to the detail formula most recently recalculated; it means nothing between
    ''' calls.
    ''' </summary>
    Private m_OrdDetailFormula As CSalesOrderDetailFormula

    ''' <summary>
    ''' Single-worker picker shown as an insight window from the grid; created on first use by
    ''' GetfrmSalesWorkerSearch.
    ''' </summary>
    Private m_frmSalesWorkerSearch As frmSalesWorkerSearch
    ''' <summary>
    ''' Second picker, passed to frmWorkerMentionDetail when a line's commission is split among
    ''' several workers.
    ''' </summary>
    Private m_frmSalesWorkerSearch2 As frmSalesWorkerSearch
    ''' <summary>
    ''' True after a checkout that leaves the finished order on screen with editing turned off. The
    ''' next CreateEmptySalesOrder turns editing back on and clears it.
    ''' </summary>
    Private m_IsStoppedState As Boolean
    Private m_MsgTemplateTbl As VIPCardLibrary.Sys.Msg.CMsgTemplateTbl
    Private m_MsgSender As VIPCardLibrary.Sys.Msg.CMsgSender
    Private m_MemberUpgradeTbl As CMemberUpgradeTbl
    ''' <summary>
    ''' Remembers the auto-print and auto-send checkboxes; the values are read in OnMyFormLoad and
    ''' stored again in FormClosed.
    ''' </summary>
    Private m_FormSetting As TFormSetting
    ''' <summary>
    ''' SafeAdd(ProductID) returns a product's mention table. Whether that table has rows decides
    ''' between the multi-worker split dialog and the plain single-worker picker.
    ''' </summary>
    Private m_ProductMentionDict As CProductMentionDict
    Private m_IsUpdating As Boolean

    ''' <summary>
    ''' Sets the flag that makes pAdjustGridColumnWidths, the Resize handler and SplitterMoved
    ''' return at once. OnMyFormLoad sets it, and the Load handler clears it again in its Finally
    ''' block, so a failed load does not leave the flag on.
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
    ''' Walk-in form: a CMemberFITRecord is made the member table's current record before
    ''' CtlMemberInfo1 is bound to that table.
    ''' </summary>
    Public Sub New()
        m_MemberTbl = Nothing
        m_InitMemberID = 0
        m_frmSalesWorkerSearch = Nothing
        m_frmSalesWorkerSearch2 = Nothing
        m_IsStoppedState = False

        m_MsgTemplateTbl = Nothing
        m_MemberUpgradeTbl = Nothing
        m_IsUpdating = False
        ' The member table has to exist before InitializeComponent is followed by
        ' CtlMemberInfo1.Init, which binds the control to it.
        m_MemberTbl = New CMemberTbl(g_App, True, False)
        m_MemberRecord = New CMemberTbl.CMemberFITRecord(m_MemberTbl)
        m_MemberTbl.CurRecord = m_MemberRecord

        InitializeComponent()
        CtlMemberInfo1.Init(m_MemberTbl, True)

        ' 在 InitializeComponent() 调用之后添加任何初始化。
    End Sub

    ''' <summary>
    ''' Opens the form for a given member. The ID is kept for OnMyFormLoad; no member record is made
    ''' here, because CreateEmptySalesOrder loads one when the first order is built.
    ''' </summary>
    Public Sub New(ByVal nMemberID As Integer)
        m_MemberTbl = Nothing
        m_InitMemberID = 0
        m_frmSalesWorkerSearch = Nothing
        m_frmSalesWorkerSearch2 = Nothing
        m_IsStoppedState = False
        m_MsgTemplateTbl = Nothing
        m_MemberUpgradeTbl = Nothing
        m_IsUpdating = False
        m_InitMemberID = nMemberID
        m_MemberTbl = New CMemberTbl(g_App, True, False)
        InitializeComponent()
        CtlMemberInfo1.Init(m_MemberTbl, True)
        ' 在 InitializeComponent() 调用之后添加任何初始化。
    End Sub
    ''' <summary>
    ''' Built on first access from m_ProductTbl, so it reflects the product table only if it is read
    ''' after OnMyFormLoad has created that table.
    ''' </summary>
    Public ReadOnly Property ProductEnquiry() As CProductEnquiry
        Get
            If m_ProductEnquiry Is Nothing Then
                m_ProductEnquiry = New CProductEnquiry(m_ProductTbl, True)
            End If
            Return m_ProductEnquiry
        End Get

    End Property



    ''' <summary>
    ''' Rebuilds a suspended order: starts an empty order for the suspended member, then re-adds
    ''' each stored line by ProductID and QtyOrdered only. Prices, workers and formula amounts are
    ''' therefore worked out again by OnAddProduct rather than restored. Grid repainting is held
    ''' until the end.
    ''' </summary>
    Public Sub CreateOrderBySuspendOrder(ByVal oSuspendOrder As CSalesOrderHeaderCacheTbl)
        CreateEmptySalesOrder(oSuspendOrder.CurOrderHeaderRecord.MemberID)
        grdDetail.BeginUpdate()
        Try

            ' The database task is closed in Finally even when a line fails. An exception stops
            ' the remaining lines, but the lines already added stay in the grid.
            g_App.DB.BeginTask()
            With oSuspendOrder.OrderDetailTbl
                For I As Integer = 0 To .Rows.UBound
                    Dim oSuspendRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord
                    oSuspendRecord = .Rows(I)
                    OnAddProduct(oSuspendRecord.ProductID, oSuspendRecord.QtyOrdered)
                Next
            End With

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try

        grdDetail.EndUpdate(True)

    End Sub

    ''' <summary>
    ''' 添加产品信息
    ''' </summary>
    ''' <param name="nProductID"></param>
    ''' <param name="nQty">添加数量</param>
    ''' <param name="fUserUnitPrice">！！！！！若>0 强行定义售价</param>
    ''' <remarks></remarks>
    Private Function OnAddProduct(ByVal nProductID As Integer, ByVal nQty As Single, _
    Optional ByVal fUserUnitPrice As Single = -1, _
    Optional ByVal nSalesWorkerID As Integer = 0, _
    Optional ByVal bSalesWorkerPointed As Boolean = False _
    ) As CSalesOrderDetailTbl.CSalesOrderDetailRecord
        ' IDs below 1 add nothing and return Nothing, so AddProduct reports False. This is also
        ' why a code box whose Key was reset to 0 adds nothing.
        If nProductID < 1 Then Return Nothing
        Dim nRowIndex As Integer
        Dim oOrderDetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord
        With grdDetail
            ' A product already on the order merges into its existing row. For example, scanning
            ' product 12 twice with quantity 1 gives one row with quantity 2, not two rows.
            nRowIndex = .Find("ProductID", CStr(nProductID))

            .BeginUpdate()
            ' With multi-worker commission on, the product's mention table is made sure to exist
            ' in the dictionary before either branch looks at it.
            If g_App.RegistryInfo.MustMultiMention Then m_ProductMentionDict.SafeAdd(nProductID)
            Dim oProductRecord As CProductTbl.CProductRecord
            Dim oRow As beldeLio.lbnCommon.ExportedRow
            If nRowIndex > -1 Then
                oRow = .Rows(nRowIndex)
                oOrderDetailRecord = oRow.Tag
                ' Pulls in edits typed into the row first, so a changed price or quantity is not
                ' overwritten when the record is written back to the row below.
                oOrderDetailRecord.GetValuesFromGridRow(oRow, False)

                ' The quantity is added to, not replaced.
                oOrderDetailRecord.QtyOrdered = oOrderDetailRecord.QtyOrdered + nQty
                If nSalesWorkerID > 0 Then
                    oOrderDetailRecord.SalesWorkerID = nSalesWorkerID
                    oOrderDetailRecord.SalesWorkerPointed = bSalesWorkerPointed
                End If
                ' Only a positive price overrides; the default of -1 keeps the price already on
                ' the line.
                If fUserUnitPrice > 0 Then oOrderDetailRecord.UnitPrice = fUserUnitPrice

                m_OrdDetailFormula = m_OrdHeaderFormula.ItemByProduct(oOrderDetailRecord.ProductID)
                m_OrdDetailFormula.CalculateFts()
            Else
                ' New line: a blank grid row, a new detail record and a product record are made,
                ' and the product record is loaded by ID.
                oRow = .Rows.Add("")
                oOrderDetailRecord = m_CurSalesOrderHRecord.OrderDetailTbl.NewRecord(lbeRecordState.rsAdded)
                oProductRecord = m_ProductTbl.NewRecord(lbeRecordState.rsModified)

                oProductRecord.ProductID = nProductID
                oProductRecord.GetDetail()

                ' The special sales price is adjusted before CopyDataFromProduct, so the line
                ' copies the adjusted price.
                oProductRecord.AdjustSpecialProductSalesPrice()

                ' The record is appended at the end of the current order's detail table.
                m_CurSalesOrderHRecord.OrderDetailTbl.Rows.AddObject(oOrderDetailRecord, -1)

                ' A worker passed in (replay from btnGetCard_Click) is set on the line together
                ' with its pointed flag.
                If nSalesWorkerID > 0 Then
                    oOrderDetailRecord.SalesWorkerID = nSalesWorkerID
                    oOrderDetailRecord.SalesWorkerPointed = bSalesWorkerPointed

                Else
                    ' UBound > 0 means the grid now holds at least two rows counting the new one.
                    ' For the very first line of an order nothing is assigned here. For later
                    ' lines the worker is cleared to 0, unless multi-worker commission is on and
                    ' the product's mention table has rows, in which case the empty Then branch
                    ' leaves it unchanged.
                    If .Rows.UBound > 0 Then
                        If g_App.RegistryInfo.MustMultiMention Then
                            If m_ProductMentionDict.SafeAdd(nProductID).Rows.Count > 0 Then
                            Else
                                oOrderDetailRecord.SalesWorkerID = 0
                            End If

                        Else
                            oOrderDetailRecord.SalesWorkerID = 0
                        End If
                    End If
                End If

                ' Product data is copied first, and the ordered quantity is then added on top of
                ' whatever quantity the record holds after the copy.
                oOrderDetailRecord.CopyDataFromProduct(oProductRecord)
                oOrderDetailRecord.QtyOrdered = oOrderDetailRecord.QtyOrdered + nQty
                If fUserUnitPrice > 0 Then oOrderDetailRecord.UnitPrice = fUserUnitPrice

                ' Builds the line's detail formula from the record and the product, adds it to the
                ' header formula, and calculates it so the computed amounts exist before the
                ' record is written to the row.
                m_OrdDetailFormula = m_OrdHeaderFormula.Add(oOrderDetailRecord, oProductRecord)
                m_OrdHeaderFormula.Add(m_OrdDetailFormula)
                m_OrdDetailFormula.CalculateFts()

                ' Every other handler gets the line back through the row's Tag, so the record has
                ' to be attached here.
                oRow.Tag = oOrderDetailRecord
            End If
            oOrderDetailRecord.SetValuesToGridRow(oRow)

            ' Only a newly added row can change how wide ProductCode needs to be; merging into an
            ' existing row leaves the widths alone.
            If nRowIndex < 0 Then
                pAdjustGridColumnWidths("ProductCode")
            End If

            ' The touched row becomes current and is scrolled into view, so toolbar actions like
            ' line discount apply to it.
            .CurrentRowIndex = oRow.RowIndex
            .EnsureRowVisible(oRow.RowIndex)
            .EndUpdate(True)
        End With

        ' Totals are recomputed after the grid's EndUpdate, so the footer sums include the new or
        ' changed row.
        OnCalcTotal()
        OnSetProductName(oOrderDetailRecord)
        Return oOrderDetailRecord

    End Function

    ''' <summary>
    ''' Shows the last added product's name in the label and, through the ErrorProvider, as a
    ''' product icon with the name as its tooltip beside the label; no error is being reported.
    ''' </summary>
    Private Sub OnSetProductName(ByVal oDetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord)

        With ErrorProvider1
            If Not .Icon Is g_App.IconManager.ProductIcon(VIPCardIcons.lbeIconSize.Small) Then
                .Icon = g_App.IconManager.ProductIcon(VIPCardIcons.lbeIconSize.Small)
            End If

            .Icon = g_App.IconManager.ProductIcon(VIPCardIcons.lbeIconSize.Small)
            .SetIconAlignment(Me.lblProductName, ErrorIconAlignment.MiddleLeft)
            .SetError(Me.lblProductName, oDetailRecord.ProductName)

        End With
        lblProductName.Text = oDetailRecord.ProductName
    End Sub

    ''' <summary>
    ''' Does nothing while the update flag is on or before OnAfterFilledGrid has made the
    ''' ProductName column. Given a column name, it auto-sizes only that column and stretches
    ''' ProductName to fill the space only if that width actually changed. With no name, every
    ''' column is auto-sized and ProductName is then stretched.
    ''' </summary>
    Private Sub pAdjustGridColumnWidths(Optional ByVal sAutoCalcSizeColumn As String = "")
        If Me.IsUpdating() Then Return
        With Me.grdDetail

            If Not .Columns.Contains("ProductName") Then Return
            .BeginUpdate()

            If Len(sAutoCalcSizeColumn) > 0 Then
                Dim nOldWidth As Integer = .Columns(sAutoCalcSizeColumn).Width
                .AutoResizeColumn(sAutoCalcSizeColumn)

                If .Columns(sAutoCalcSizeColumn).Width <> nOldWidth Then
                    Call TGridOP.gExpandPointedColumnWidth(grdDetail, "ProductName")
                End If

            Else
                .AutoResizeColumns()
                Call TGridOP.gExpandPointedColumnWidth(grdDetail, "ProductName")
            End If


            .EndUpdate(True)

        End With

    End Sub

    ''' <summary>
    ''' Sets a line's quantity after reading every other edit from the row, recalculates the line's
    ''' formula if the product is registered, writes the record back and refreshes the totals.
    ''' CellValidated and the toolbar's discount and present-quantity actions use it to force a
    ''' recalculation.
    ''' </summary>
    Private Sub OnModifyRowQty(ByVal oRow As beldeLio.lbnCommon.ExportedRow, ByVal nNewQty As Single)
        With grdDetail
            Dim oOrderDetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord
            oOrderDetailRecord = oRow.Tag
            .BeginUpdate()
            oOrderDetailRecord.GetValuesFromGridRow(oRow, False)
            oOrderDetailRecord.QtyOrdered = nNewQty

            ' The ContainsKey guard skips recalculation for a product that has no formula in the
            ' current order.
            If m_OrdHeaderFormula.ContainsKey(oOrderDetailRecord.ProductID) Then
                m_OrdDetailFormula = m_OrdHeaderFormula.ItemByProduct(oOrderDetailRecord.ProductID)
                m_OrdDetailFormula.CalculateFts()
            End If

            oOrderDetailRecord.SetValuesToGridRow(oRow)
            .EndUpdate(True)
        End With

        OnCalcTotal()
    End Sub

    ''' <summary>
    ''' Recalculates the whole order first, so the header amounts shown next are current. The money
    ''' boxes are formatted to two decimals. The grid footers are summed from the grid columns, with
    ''' quantities rounded to 3 places and scores to 0; for example, quantities 1.5 and 2.25 give a
    ''' footer of 3.75. The order total after discounts is then sent to the customer display.
    ''' </summary>
    Private Sub OnCalcTotal()
        m_OrdHeaderFormula.CalculateFts()
        txtTotalAmountPayable.EditorValue = CFormat.FormatNumber2(m_CurSalesOrderHRecord.TotalAmountPayable)
        txtWholeOrdDiscountAmount.EditorValue = CFormat.FormatNumber2(m_CurSalesOrderHRecord.WholeOrdDiscountAmount)

        txtRemoveZeroAmount.EditorValue = CFormat.FormatNumber2(m_CurSalesOrderHRecord.RemoveZeroAmount)
        txtTotalAmountDiscount.EditorValue = CFormat.FormatNumber2(m_CurSalesOrderHRecord.TotalAmountDiscount)

        ' The score is shown as stored, without money formatting.
        txtTotalScoreQty.EditorValue = m_CurSalesOrderHRecord.StoredScoreQty


        Dim nTotalSalesAmount As Double
        With Me.grdDetail
            .BeginUpdate()
            If Not .ColumnFooters.Visible Then .ColumnFooters.Visible = True

            .ColumnFooters.Text("ProductName") = "合计："
            .ColumnFooters.Text("LineAmountDiscount") = CFormat.FormatNumber2(.Columns("LineAmountDiscount").CalcTotalVal())
            .ColumnFooters.Text("QtyOrdered") = Math.Round(.Columns("QtyOrdered").CalcTotalVal(), 3)
            .ColumnFooters.Text("StoredScoreQty") = Math.Round(.Columns("StoredScoreQty").CalcTotalVal(), 0)
            ' The present-quantity column does not always exist, so its footer is filled only when
            ' it does.
            If .Columns.Contains("QtyPresent") Then
                .ColumnFooters.Text("QtyPresent") = Math.Round(.Columns("QtyPresent").CalcTotalVal(), 3)
            End If
            .EndUpdate(True)
        End With

        nTotalSalesAmount = m_OrdHeaderFormula.SalesOrderHeaderRecord.TotalAmountDiscount
        TCommonOperation.gCustomerDisplay(VIPCardHardwareLib.lbnDevices.Display.CustomerDispiayType.Price, nTotalSalesAmount)
    End Sub

    ''' <summary>
    ''' Returns the product table as the form's current table.
    ''' </summary>
    Public Function CurrentTable() As lbDataAccessHelper.lbnDataAccess.TTableBase
        Return m_ProductTbl
    End Function

    Public Sub OnGridControlBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        With New frmGrid_Control(Me, m_ProductTbl)
            .ShowDialog(DirectCast(g_App.MainForm, IWin32Window))
        End With

    End Sub

    ''' <summary>
    ''' Fills the detail grid from the given range of product table rows.
    ''' </summary>
    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)
        m_ProductTbl.FillGrid(Me.grdDetail, nEnquiryStartRowNbr, nEnquiryEndRowNbr)
    End Sub

    ''' <summary>
    ''' Clears the grid and makes it read-only. When the current row index is 0 or less, it takes
    ''' the row to reselect from a global value keyed by the form's name plus ".NetGrid", and
    ''' selects that row only if it is still valid.
    ''' </summary>
    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)
        With grdDetail
            Dim nRowIndex As Integer = grdDetail.CurrentRowIndex
            If nRowIndex <= 0 Then
                nRowIndex = g_App.AppService.GlobalValue(Me.Name & ".NetGrid")
            End If

            .BeginUpdate()
            .Clear()
            CGridFormat.SetGridReadOnly(grdDetail)

            grdDetail.AllowUserToAddRows = False
            If .RowIsValid(nRowIndex) Then
                .CurrentCell = .Cells(nRowIndex, 0)
            End If

            .EndUpdate(True)
        End With
    End Sub

    ''' <summary>
    ''' Runs after each empty order has filled the grid. It puts ProductCode in front of ProductID
    ''' and ProductName after ProductCode, adds the delete button column, opens the editable columns
    ''' listed by COrderLineOp, colours the discount and score columns red, and inserts the worker
    ''' button after the salesperson column. The worker columns stay visible only when employee
    ''' mention is allowed in the registry and the authorization parameter is set.
    ''' </summary>
    Private Sub OnAfterFilledGrid()
        With grdDetail
            .BeginUpdate()
            Dim oColumn As beldeLio.lbnCommon.ExportedColumn, oColumn2 As beldeLio.lbnCommon.ExportedColumn
            oColumn2 = .Columns("ProductID")
            If .Columns.Contains("ProductCode") Then
                oColumn = .Columns("ProductCode")
            Else
                ' Inserting at ProductID's index places ProductCode just in front of it.
                oColumn = .Columns.Insert("ProductCode", oColumn2.Index)
            End If
            oColumn.Text = " 产品代码"
            .AutoResizeColumn(oColumn.Index)

            If .Columns.Contains("ProductName") Then
                oColumn = .Columns("ProductName")
            Else
                ' Placed directly after ProductCode, whose index oColumn still holds at this
                ' point.
                oColumn = .Columns.Insert("ProductName", oColumn.Index + 1)
            End If

            oColumn.Text = "产品名称"
            ' Starts at one and a half times the default width; pAdjustGridColumnWidths later
            ' stretches it to fill the space.
            oColumn.Width = .Columns.DefaultColumnWidth * 1.5
            .ColumnHeaders.Item(oColumn.Index).HorizontalAlignment = beldeLio.Enums.HorizontalAlignment.Left

            oColumn = .Columns.Add("DeleteBtn", "删除", 50)
            oColumn.ColumnType = beldeLio.Enums.NetGridColumnType.Button
            Dim oImageList As ImageList = TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)

            oColumn.ButtonImage = oImageList.Images(TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Delete))
            oImageList = Nothing

            .AllowUserToAddRows = False

            .ReadOnly = False
            COrderLineOp.SetGridEditableColumns(grdDetail)

            .Columns("LineAmountDiscount").ForeColor = Color.Red
            .Columns("StoredScoreQty").ForeColor = Color.Red

            ' The salesperson column must already exist after the fill, because the button column
            ' is placed by its index.
            oColumn = .Columns(C_SalesWorkerID)

            oColumn = .Columns.Insert("FindWorkerBtn", oColumn.Index + 1)
            oColumn.ColumnType = beldeLio.Enums.NetGridColumnType.Button
            oColumn.Text = "..."

            ' The "..." button column is a third of the default width.
            oColumn.Width = .Columns.DefaultColumnWidth / 3
            If g_App.RegistryInfo.AllowEmployeeMention >= 1 AndAlso g_App.CoreParameter.AuthorizeParams.员工提成 Then

            Else
                .Columns(C_SalesWorkerID).Visible = False
                .Columns("FindWorkerBtn").Visible = False

            End If

            ' Users cannot resize columns and the grid does not stretch its last columns, so
            ' pAdjustGridColumnWidths alone decides how wide ProductName is.
            .AllowUserToResizeColumns = False
            .ExpandLastColumnWidth = False
            .ExpandLastSecondColumnWidth = False

            pAdjustGridColumnWidths()
            .EndUpdate(True)

        End With
    End Sub

    ''' <summary>
    ''' Saves the remembered checkbox states, if loading got as far as creating them, and the
    ''' splitter position.
    ''' </summary>
    Private Sub frmMemberConsumeEx_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If m_FormSetting IsNot Nothing Then
            m_FormSetting.StoreLastValues()
        End If

        ' Stored under the same index that frmMemberConsumeEx_Load reads back.
        g_App.FileManager.Ini.FormSets(Me, 1) = SplitContainer1.SplitterDistance
    End Sub

    ''' <summary>
    ''' Both pickers are created on first use, so either one may still be Nothing when the form
    ''' closes.
    ''' </summary>
    Private Sub frmMemberConsumeEx_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not m_frmSalesWorkerSearch Is Nothing Then m_frmSalesWorkerSearch.Tag = "1"
        If Not m_frmSalesWorkerSearch2 Is Nothing Then m_frmSalesWorkerSearch2.Tag = "1"
    End Sub

    Private Sub frmMemberConsumeEx_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus

    End Sub

    ''' <summary>
    ''' Keyboard shortcuts for the buttons. F7 checks out only while the checkout button is enabled,
    ''' which is not the case in the stopped state. F10 copies the grid into the order and previews
    ''' the formula report. Escape closes the KList popup.
    ''' </summary>
    Private Sub frmMemberConsumeEx_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        With e
            Select Case .KeyCode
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
                Case Keys.F8
                    txtProductCode_btnSearchClickButton()
                Case Keys.F10

                    ' The result is not checked, so the preview can open even if copying the grid
                    ' failed.
                    OnUpdateOrderData()
                    Dim oRptTemp As New RptConsumeFormula(m_OrdHeaderFormula)
                    With New frmCommonPrint(oRptTemp)
                        .ShowDialog()

                    End With

                Case Keys.Escape
                    If KList.Visible Then KList.Hide()

            End Select

        End With


    End Sub

    ''' <summary>
    ''' Lets keys reach the product code box, and a grid cell that is being edited, untouched. Any
    ''' other keypress, while the KList popup is hidden, may open the popup.
    ''' </summary>
    Private Sub frmMemberConsumeEx_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If KList.Visible Then Exit Sub
        If Me.ActiveControl Is SplitContainer1 Then
            If SplitContainer1.ActiveControl Is txtProductCode Then

            ElseIf SplitContainer1.ActiveControl Is Me.grdDetail Then
                If grdDetail.EditorManager.IsStartEditing Then
                Else
                    pKListKeyPress(sender, e)
                End If

            Else
                pKListKeyPress(sender, e)
            End If
        Else
            pKListKeyPress(sender, e)

        End If


    End Sub

    ''' <summary>
    ''' A letter or digit (checked in upper case) opens the KList popup seeded with the original
    ''' character. Setting KeyChar to Nothing stops the character from also reaching the focused
    ''' control. For example, typing 'b' opens the list with 'b'.
    ''' </summary>
    Private Sub pKListKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If KList.Visible = False Then
            Dim nKey As Char = UCase(e.KeyChar)
            ' And binds tighter than Or, so this reads as (A to Z) Or (0 to 9).
            If nKey >= "A" And nKey <= "Z" _
             Or nKey >= "0" And nKey <= "9" Then
                Select Case e.KeyChar
                    Case CChar(vbBack), CChar(vbCr), ChrW(Keys.Escape), "."
                        Return


                End Select

                KList.FirePopList(e.KeyChar)
                KList.Select()
                e.KeyChar = Nothing
            End If
        End If
    End Sub
    ''' <summary>
    ''' Also run by the toolbar's refresh action. The splitter position is restored only from a
    ''' numeric saved value. Form setup runs inside a database task; on failure all controls are
    ''' disabled and the error is shown. Either way, Finally clears the update flag and closes the
    ''' task, and focus then goes to the product code box.
    ''' </summary>
    Private Sub frmMemberConsumeEx_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim sSplitDistance As String = g_App.FileManager.Ini.FormSets(Me, 1)
        If Len(sSplitDistance) > 0 AndAlso IsNumeric(sSplitDistance) Then
            SplitContainer1.SplitterDistance = CDbl(sSplitDistance)
        End If

        Try
            g_App.DB.BeginTask()
            OnMyFormLoad()
        Catch ex As Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            EndUpdate()
            g_App.DB.EndTask()
        End Try

        txtProductCode.Select()

    End Sub

    ''' <summary>
    ''' The order of setup matters. The update flag goes on first, so resize and width work is
    ''' skipped. The product table is made before the mention dictionary and the trees that use it,
    ''' and the grid is set up before CreateEmptySalesOrder fills it. At the end the flag is cleared
    ''' and Resize is called once, so the KList placement and the column widths are worked out a
    ''' single time.
    ''' </summary>
    Public Sub OnMyFormLoad()
        BeginUpdate()
        KList.BringToFront()

        TCommonOperation.gFillCtlToolBar(C_FuncKey, CtlToolBar1, True)

        ' Variable tables are synced only when a cache application is present.
        If g_App.HasCacheApp() Then g_App.CacheApp.TableCacheManager.MustCacheGroup.SyncVariableTables(False)

        CtlMemberInfo1.BackgroudText = "请先刷卡选择会员。。。 点击下面表格后启用键盘精灵"
        m_ProductTbl = New CProductTbl(g_App, lbeProductType.ptAllProduct, True)
        m_ProductMentionDict = New CProductMentionDict(m_ProductTbl)
        LoadTreeViews()

        ' The KList popup is given the cached product list only when quick find is switched on.
        If mdlConstVars.C_StartQickFindProduct Then
            g_App.CacheContainer.ProductStkListItems.ImageList = g_App.IconManager.MenuItemIcons.GetImageList(VIPCardIcons.lbeMenuImgList.ProductTree)
            KList.Init(g_App.CacheContainer.ProductStkListItems)
        End If

        grdDetail.GridID = C_FuncKey & "List"
        grdDetail.RowHeaders.Visible = False

        CGridFormat.InitNetGrid(grdDetail)

        g_App.CoreParameter.Refresh()
        ' The first order is for the member given to the constructor, or a walk-in order when that
        ' is 0.
        CreateEmptySalesOrder(m_InitMemberID)


        m_FormSetting = New VIPCardLibrary.TFormSetting(g_App, Me)
        m_FormSetting.Add(chkAutoPrint)
        m_FormSetting.Add(Me.chkAutoSendMsg)
        m_FormSetting.ReadlastValues()

        TCommonOperation.gSetAotoSendMsgControl(chkAutoSendMsg)
        lblProductName.Text = ""
        EndUpdate()
        frmMemberConsumeEx_Resize(Me, Nothing)
    End Sub

    ''' <summary>
    ''' For the tree-view and key-list checkout options, the cached products are loaded and the left
    ''' panel with the tree is collapsed. Any other option builds the category tree in tvLeft
    ''' through a new tree manager.
    ''' </summary>
    Private Sub LoadTreeViews()
        Dim oLoadProductTreeViewArgs As CLoadProductTreeViewArgs
        Select Case g_App.CoreParameter.XF_CheckOutFormOption
            Case lbeCheckOutFormOpion.cofoTreeView, lbeCheckOutFormOpion.cofoKeyList
                g_App.CacheContainer.LoadProducts()

                Me.SplitContainer1.Panel1Collapsed = True
            Case Else
                m_CategTreeViewMgr = New lbDataAccessHelper.lbnDragTree.TreeViewManager(Me.tvLeft)
                oLoadProductTreeViewArgs = New CLoadProductTreeViewArgs(Me.tvLeft, Me.m_CategTreeViewMgr, lbeLoadProductOption.CategIDOnly, True)
                TCommonOperation.gLoadProductTreeView(oLoadProductTreeViewArgs)

        End Select

    End Sub

    ''' <summary>
    ''' Errors are ignored, so this can be called even if the box cannot select its text.
    ''' </summary>
    Public Sub SetDefaultFocus()
        On Error Resume Next
        txtProductCode.SelectAll()
    End Sub


    'InsightProduct
    Private WithEvents m_ProductSearch As frmProductSearch
    ''' <summary>
    ''' The search window reports the chosen product ID in e. The product is loaded only to show its
    ''' code and set Key, so a later Enter re-adds the same product, and then one unit is added.
    ''' </summary>
    Private Sub m_ProductSearch_ExecUserFunc(ByVal sender As Object, ByVal e As Object) Handles m_ProductSearch.ExecUserFunc
        Dim nProductID As Integer = e
        Dim oProductRecord As CProductTbl.CProductRecord = m_ProductTbl.NewRecord(lbeRecordState.rsModified)
        oProductRecord.ProductID = nProductID
        oProductRecord.GetDetail()

        txtProductCode.Text = oProductRecord.ProductCode

        txtProductCode.Key = nProductID
        OnAddProduct(nProductID, 1)
    End Sub

    ''' <summary>
    ''' Enter first resolves the typed code into Key, then adds one unit by Key, then selects the
    ''' text so the next scan replaces it.
    ''' </summary>
    Private Sub txtProductCode_TextBoxKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProductCode.TextBoxKeyDown
        If e.KeyCode = Keys.Enter Then
            txtProductCode_TextBoxValidated(sender, e)

            btnAddProduct_Click(sender, Nothing)
            txtProductCode.SelectAll()
        End If
    End Sub


    Private Sub btnAddProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddProduct.Click
        ' An empty code box adds nothing.
        If Len(txtProductCode.Text) > 0 Then
            Try
                g_App.DB.BeginTask()
                ' The product comes from Key, not the typed text, and OnAddProduct ignores IDs
                ' below 1. Exceptions are shown in a message box.
                OnAddProduct(txtProductCode.Key, 1)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Finally
                g_App.DB.EndTask()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The search window is made once and reused for later searches.
    ''' </summary>
    Private Sub txtProductCode_btnSearchClickButton() Handles txtProductCode.btnSearchClickButton
        If m_ProductSearch Is Nothing Then
            m_ProductSearch = New frmProductSearch(Me, lbeProductViewMode.pvmSalesView)
            m_ProductSearch.AutoAdjustFormSize()

        End If
        txtProductCode.ShowInsightWindow(m_ProductSearch)
        SetDefaultFocus()

    End Sub

    ''' <summary>
    ''' Double-clicking a tree node while a finished order is shown starts a new walk-in order
    ''' first. The node's Name is read as the product ID, and only nodes whose text contains both
    ''' "(" and ")" add a product. Focus goes back to the code box in every case.
    ''' </summary>
    Private Sub tvLeft_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvLeft.DoubleClick
        Dim oNode As TreeNode = tvLeft.SelectedNode
        If oNode IsNot Nothing Then
            With oNode
                If m_IsStoppedState Then
                    CreateEmptySalesOrder(0)
                End If


                Dim nProductID As Integer = TxtToNum(.Name)

                If InStr(.Text, "(", CompareMethod.Text) > 0 _
                 AndAlso InStr(.Text, ")", CompareMethod.Text) > 0 Then
                    Try
                        g_App.DB.BeginTask()
                        OnAddProduct(nProductID, 1)
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical)
                    Finally
                        g_App.DB.EndTask()
                    End Try

                End If

            End With
        End If
        txtProductCode.SelectAll()
    End Sub

    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            MyBase.BackColor = value
        End Set
    End Property


    Private Sub txtProductCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProductCode.Load

    End Sub


    ''' <summary>
    ''' After a member is picked, each current line's product, price, quantity, worker, pointed flag
    ''' and mention table is recorded. A new order is opened for that member and the lines are
    ''' re-added. In the stopped state the finished order is dropped instead of carried over.
    ''' </summary>
    Private Sub btnGetCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetCard.Click
        Dim frmX As New frmGetMemberRecord
        If frmX.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim oListItem As TProductQtyOnly
            Dim oLastList As List(Of TProductQtyOnly) = Nothing
            If Not m_IsStoppedState Then
                oLastList = New List(Of TProductQtyOnly)
                With grdDetail
                    For I As Integer = 0 To .Rows.UBound
                        Dim oRow As lbnCommon.ExportedRow = .Rows(I)
                        oListItem = New TProductQtyOnly(oRow("ProductID").Value, oRow("UnitPrice").NumericValue, oRow("QtyOrdered").NumericValue)
                        oListItem.SalesWorkerID = oRow(C_SalesWorkerID).NumericValue

                        Dim oOrderDetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord = oRow.Tag
                        oListItem.SalesWorkerPointed = oOrderDetailRecord.SalesWorkerPointed
                        Dim oOrdDetailFormula As CSalesOrderDetailFormula = m_OrdHeaderFormula.ItemByProduct(oListItem.ProductID)
                        ' Tag keeps the old formula's mention table, taken before
                        ' CreateEmptySalesOrder replaces the formulas, so the split can be copied
                        ' into the new line afterwards.
                        oListItem.Tag = oOrdDetailFormula.ProductMentionTblWorker
                        oLastList.Add(oListItem)

                    Next
                End With
            End If
            CreateEmptySalesOrder(frmX.MemberRecord.MemberID)
            Dim oProductMentionTocopy As CProductMentionTblEx = Nothing
            If oLastList IsNot Nothing Then
                For I As Integer = 0 To oLastList.Count - 1
                    oListItem = oLastList(I)
                    ' A price of -1 means the product's own price is used again, not the recorded
                    ' UnitPrice. For example, product 7 with quantity 3 and worker 5 comes back
                    ' with quantity 3 and worker 5, priced for the new order.
                    OnAddProduct(oListItem.ProductID, oListItem.Qty, -1, oListItem.SalesWorkerID, oListItem.SalesWorkerPointed)

                    Dim oOrdDetailFormula As CSalesOrderDetailFormula = m_OrdHeaderFormula.ItemByProduct(oListItem.ProductID)
                    oProductMentionTocopy = oListItem.Tag
                    ' The new line's mention rows are cleared before copying, so it ends with
                    ' exactly the old split, or with none.
                    oOrdDetailFormula.ProductMentionTblWorker.Rows.Clear()
                    If oProductMentionTocopy IsNot Nothing Then
                        oOrdDetailFormula.ProductMentionTblWorker.CopyFrom(oProductMentionTocopy)
                    End If

                Next
            End If

        End If


    End Sub

    ''' <summary>
    ''' Needs at least one line. The suggested note is the last note used on this form. On OK the
    ''' grid is copied into the order, and then the header with its note and every detail line are
    ''' copied into cache tables and queued. Everything is submitted in one transaction, which is
    ''' rolled back with the errors shown if any occur; on success a new walk-in order starts. The
    ''' note is remembered in both cases, but not if OnUpdateOrderData fails, because that exits
    ''' before.
    ''' </summary>
    Private Sub btnSuspend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuspend.Click
        If grdDetail.Rows.Count < 1 Then Exit Sub
        Dim oSuspendTag As String = g_App.AppService.GlobalValue(Me.Name & "_Note")
        Dim frmX As New frmSuspendReason(oSuspendTag)
        If frmX.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim sNote As String = frmX.OrderNote
            Dim oSuspendTbl As New CSalesOrderHeaderCacheTbl(g_App, m_SalesOrderHeaderTbl.OrderType)
            Dim oSuspendDetailTbl As CSalesOrderDetailCacheTbl = oSuspendTbl.OrderDetailTbl
            Dim oSuspendDetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord = Nothing


            Dim oSuspendSubmit As New TBatchSubmit(g_App)

            Dim oSuspendRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
            oSuspendRecord = oSuspendTbl.NewRecord(lbeRecordState.rsAdded)
            oSuspendTbl.CurRecord = oSuspendRecord
            If Not OnUpdateOrderData() Then Exit Sub
            oSuspendRecord.CopyFrom(m_CurSalesOrderHRecord)
            oSuspendRecord.OrderNote = sNote
            oSuspendSubmit.Add(oSuspendRecord)

            Dim oCurDetailTbl As CSalesOrderDetailTbl = m_CurSalesOrderHRecord.OrderDetailTbl
            For I As Integer = 0 To oCurDetailTbl.Rows.UBound
                oSuspendDetailRecord = oSuspendDetailTbl.NewRecord(lbeRecordState.rsAdded)
                oSuspendDetailRecord.CopyFrom(oCurDetailTbl.Rows(I))
                oSuspendDetailTbl.Rows.AddObject(oSuspendDetailRecord, -1)
                oSuspendSubmit.Add(oSuspendDetailRecord)
            Next
            ' The transaction begins only after all records are queued, so either the whole
            ' suspended order is saved or none of it is.
            g_App.DB.BeginTransaction()
            oSuspendSubmit.SubmitExtend(False)

            If g_App.DB.Errors.Count > 0 Then
                g_App.DB.RollbackTransaction()
                g_App.DB.DisplayErrorMsgIfExist()

            Else
                g_App.DB.CommitTransaction()
                CreateEmptySalesOrder(0)
            End If
            g_App.AppService.GlobalValue(Me.Name & "_Note") = sNote
        End If
    End Sub

    ''' <summary>
    ''' The suspended-order list receives this form; nothing more happens here when it returns OK.
    ''' </summary>
    Private Sub btnUndoSuspend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndoSuspend.Click
        Dim frmX As New frmSuspendOrder(Me)
        If frmX.ShowDialog() = Windows.Forms.DialogResult.OK Then
        End If

    End Sub

    ''' <summary>
    ''' The print button is enabled only in the stopped state (see pEnableControls), but F4 calls
    ''' this handler directly as well.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If m_CurSalesOrderHRecord Is Nothing Then Exit Sub
        Dim oRptTemp As New CNormalConsumePrint(m_CurSalesOrderHRecord)
        With New frmCommonPrint(oRptTemp)
            .ShowDialog()

        End With
    End Sub

    ''' <summary>
    ''' Writes a consumption log entry with the member's and the order's log text in every case. It
    ''' then prints without a dialog only if auto-print is checked, and opens the cash drawer when
    ''' the drawer is enabled with auto-popup above 0. With auto-print unchecked the log is still
    ''' written, but the drawer does not open.
    ''' </summary>
    Private Sub PrintReportAuto()
        If m_CurSalesOrderHRecord Is Nothing Then Exit Sub
        Try
            Dim sWhat As String = m_OrdHeaderFormula.MemberRecord.GetSysLogText & "," & m_OrdHeaderFormula.SalesOrderHeaderRecord.GetSysLogText
            g_App.AddSysLog(lbeLogOpType.Consume, sWhat)
            If Not chkAutoPrint.Checked Then Exit Sub
            Dim oRptTemp As New CNormalConsumePrint(m_CurSalesOrderHRecord)
            With New frmCommonPrint(oRptTemp)
                .PrintReportAuto()

            End With

            If g_App.Hardware.HardwareSettingRecord.MoneyBoxEnabled = lbeYesNo.Yes _
             AndAlso g_App.Hardware.HardwareSettingRecord.MoneyBoxAutoPopup > 0 Then
                btnOpenMoneyBox_Click(Me, Nothing)
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, g_App.MsgBoxTitle)

        End Try


    End Sub

    ''' <summary>
    ''' Throws away the current lines and starts a walk-in order.
    ''' </summary>
    Private Sub btnClearForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearForm.Click
        CreateEmptySalesOrder(0)


    End Sub

    ''' <summary>
    ''' Checkout needs at least one line and a successful copy of the grid into the order. The
    ''' simple or the full payment dialog is chosen from the core parameter. After payment: member
    ''' upgrade, a message if auto-send is on and the member is not FIT and messaging is enabled,
    ''' then logging and printing. Finally the order either stays on screen with editing off, or a
    ''' new empty order begins.
    ''' </summary>
    Private Sub btnCheckOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckOut.Click
        If grdDetail.Rows.Count < 1 Then
            MsgBox("至少要输入一项产品！", MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical)
            Exit Sub
        ElseIf OnUpdateOrderData() Then
            Dim oTermsPaymentArgs As New CTermsPaymentArgs(m_OrdHeaderFormula, m_CurSalesOrderHRecord)
            Dim frmX As Form
            If g_App.CoreParameter.EnableSimplePayMode Then
                frmX = New frmTermsPaymentSimple(oTermsPaymentArgs)
            Else
                frmX = New frmTermsPayment(oTermsPaymentArgs)
            End If

            If frmX.ShowDialog() = DialogResult.OK Then
                Dim sMsgAuto As String = ""

                OnMemberAutoUpgrade(m_OrdHeaderFormula.MemberRecord, sMsgAuto)


                If chkAutoSendMsg.Checked AndAlso Not m_MemberRecord.IsFIT _
                    AndAlso g_App.MsgSupplier.MsgEnabled Then
                    pSendMemberMsg()
                End If

                PrintReportAuto()

                If g_App.VersionInfo.IsSinglePCVersion _
                  OrElse g_App.CoreParameter.PlaceParams.结帐后是否设置为停用状态 Then

                    ' The member and its data are read again so the info panel shows balances as
                    ' they are after this payment.
                    m_OrdHeaderFormula.MemberRecord.GetDetail()
                    m_OrdHeaderFormula.MemberRecord.MemberDataRecord.GetDetail()

                    CtlMemberInfo1.SetValuesToControl(m_OrdHeaderFormula.MemberRecord)

                    ' Editing is turned off before the stopped flag is set; the next
                    ' CreateEmptySalesOrder reverses both.
                    pEnableControls(False)
                    m_IsStoppedState = True
                Else
                    CreateEmptySalesOrder(0)
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends the consumption message for the current member. When the introducer function is on and
    ''' the formula has an introducer table, it also sends each non-FIT introducer a direct message
    ''' with the name, MyRight(CardNo, 5), the time, the score gained, the score balance and the
    ''' shop name. Receivers are cleared before each send so that every message goes to one phone.
    ''' </summary>
    Private Sub pSendMemberMsg()
        If m_MsgSender Is Nothing Then m_MsgSender = New VIPCardLibrary.Sys.Msg.CMsgSender(g_App)
        m_MsgSender.SendMemberConsumeMsg(C_FuncKey, m_MemberRecord.MemberID, m_OrdHeaderFormula.SalesOrderHeaderRecord)

        ' Time in 24-hour hours and minutes, for example "14:05".
        Dim sMsg As String = "", sNow As String = Format(Now(), "HH:mm"), sIntroduceScore As String = ""
        Dim sShopName As String = g_App.OpShop.ShopName
        If g_App.RegistryInfo.AllowIntroducerFunc > 0 _
                AndAlso m_OrdHeaderFormula.IntroducerTbl IsNot Nothing Then
            With m_OrdHeaderFormula.IntroducerTbl

                For I As Integer = 0 To .Rows.UBound
                    Dim oMemberRecord As CMemberTbl.CMemberRecord = .Rows(I)
                    If Not oMemberRecord.IsFIT Then
                        sIntroduceScore = oMemberRecord.MemberDataRecord.IncreaseData.StoredScoreQty
                        sMsg = "遵敬的客户：" & oMemberRecord.MemberName _
                                & ",您尾号为" & MyRight(oMemberRecord.CardNo, 5) & "会员卡，于" _
                                & sNow & "获赠:" & sIntroduceScore & "分(下线交易）,帐户积分" _
                                & oMemberRecord.MemberDataRecord.StoredScoreQty & "," & sShopName
                        m_MsgSender.ClearReceivers()
                        m_MsgSender.SendMsgDirectly(sMsg, oMemberRecord.GetMobilePhoneNo())

                    End If

                Next
            End With
        End If


    End Sub

    ''' <summary>
    ''' Print works the opposite way to the others: disabling editing for the stopped state turns
    ''' printing on.
    ''' </summary>
    Private Sub pEnableControls(ByVal bEnabled As Boolean)
        Me.grdDetail.Enabled = bEnabled
        txtProductCode.Enabled = bEnabled
        btnCheckOut.Enabled = bEnabled
        btnPrint.Enabled = Not bEnabled

    End Sub

    ''' <summary>
    ''' A new empty consumption order for the member (0: walk-in customer): the member read, the
    ''' order record and its formula made, the grid emptied, the stopped state left.
    ''' </summary>
    Private Sub CreateEmptySalesOrder(ByVal nMemberID As Integer)
        ' The grid is emptied before anything else, so no row of the old order survives even if a
        ' later step fails.
        grdDetail.Clear()
        ' Leaving the stopped state turns editing back on.
        If m_IsStoppedState Then
            pEnableControls(True)
            m_IsStoppedState = False
        End If
        m_MemberRecord = gGetMemberRecord(m_MemberTbl, nMemberID)

        ' The header table, and its binding of MemberSex to txtMemberSex, are made only once for
        ' the life of the form.
        If m_SalesOrderHeaderTbl Is Nothing Then
            m_SalesOrderHeaderTbl = New CSalesOrderHeaderTbl(g_App, lbeSalesOrderType.Consume)
            m_SalesOrderHeaderTbl.Fields("MemberSex").AttachControl(txtMemberSex)
        End If
        m_CurSalesOrderHRecord = CType(m_SalesOrderHeaderTbl.NewRecord(lbeRecordState.rsAdded), CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
        m_SalesOrderHeaderTbl.CurRecord = m_CurSalesOrderHRecord
        m_CurSalesOrderHRecord.ShopID = g_App.OpShopID
        m_CurSalesOrderHRecord.MemberID = m_MemberRecord.MemberID
        ' The member's Sex field is copied onto the order as a lbeSex value.
        m_CurSalesOrderHRecord.MemberSex = CType(m_MemberRecord.IntValue("Sex"), lbeSex)
        m_CurSalesOrderHRecord.SetValuesToControls()
        ' A fresh header formula drops every detail formula of the previous order.
        ' m_ProductMentionDict is not reset, so its per-product tables last across orders.
        m_OrdHeaderFormula = New CSalesOrderHeaderFormula(m_CurSalesOrderHRecord, m_MemberRecord)

        With m_CurSalesOrderHRecord.OrderDetailTbl
            .Rows.Clear()
            ' Fills the grid from the now-empty detail table. OnAfterFilledGrid then looks up
            ' ProductID, SalesWorkerID, LineAmountDiscount and StoredScoreQty, so this fill has to
            ' leave those columns in place.
            .FillGrid(grdDetail, CType(Nothing, DataTable))
        End With
        OnAfterFilledGrid()
        CtlMemberInfo1.SetValuesToControl(m_MemberRecord)
        ' Shows the zero totals of the empty order.
        OnCalcTotal()
    End Sub


    Private Function OnUpdateOrderData() As Boolean
        Try
            m_SalesOrderHeaderTbl.CurRecord = m_CurSalesOrderHRecord
            m_CurSalesOrderHRecord.MemberID = m_OrdHeaderFormula.MemberRecord.MemberID
            ' The sex is turned from the box's display text back into its key through the field's
            ' combo items.
            m_CurSalesOrderHRecord.MemberSex = m_SalesOrderHeaderTbl.Fields("MemberSex").ComboBoxFillItems.GetKey(CStr(txtMemberSex.EditorValue))

            m_SalesOrderHeaderTbl.OrderDetailTbl.Rows.Clear()

            With grdDetail
                For I As Integer = 0 To .Rows.UBound
                    Dim oDetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord
                    oDetailRecord = .Rows(I).Tag
                    oDetailRecord.GetValuesFromGridRow(.Rows(I), False)
                    oDetailRecord.LineNumber = I + 1

                    m_SalesOrderHeaderTbl.OrderDetailTbl.Rows.AddObject(oDetailRecord, -1)
                Next

            End With

            If g_App.CoreParameter.ConsumeParams.是否允许修改总金额 = lbeYesNo.Yes Then
                m_CurSalesOrderHRecord.TotalAmountDiscount = txtTotalAmountDiscount.EditorNumericValue
                m_CurSalesOrderHRecord.StoredScoreQty = txtTotalScoreQty.EditorNumericValue
            End If
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Both pickers are created on first request and then reused; each works the same way but keeps
    ''' its own state.
    ''' </summary>
    Private Function GetfrmSalesWorkerSearch() As frmSalesWorkerSearch
        If m_frmSalesWorkerSearch Is Nothing Then m_frmSalesWorkerSearch = New frmSalesWorkerSearch(1, lbeWorkerEnquiryType.wetSales)
        Return m_frmSalesWorkerSearch
    End Function
    Private Function GetfrmSalesWorkerSearch2() As frmSalesWorkerSearch
        If m_frmSalesWorkerSearch2 Is Nothing Then m_frmSalesWorkerSearch2 = New frmSalesWorkerSearch(1, lbeWorkerEnquiryType.wetSales)
        Return m_frmSalesWorkerSearch2
    End Function

    ''' <summary>
    ''' Delete: the product's formula, its detail record and then the grid row are removed, and
    ''' widths and totals are refreshed. Worker button: with multi-worker commission on and mention
    ''' rows for the product, the split dialog edits the line's worker table. Any resulting rows
    ''' store the -999 marker as the worker, otherwise 0. Without either, the single-worker picker
    ''' opens with the line's current worker, and the choice comes back through
    ''' grdDetail_InsightExecUserFunc.
    ''' </summary>
    Private Sub grdDetail_CellButtonClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grdDetail.CellButtonClick

        If grdDetail.RowIsValid(e.RowIndex) Then
            Dim oRow As lbnCommon.ExportedRow = grdDetail.Rows(e.RowIndex)
            Dim sColumnName As String = grdDetail.Columns(e.ColumnIndex).Name

            If sColumnName = "FindWorkerBtn" Then
                Dim oOrderRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord
                oOrderRecord = oRow.Tag
                If g_App.RegistryInfo.MustMultiMention Then
                    Dim oProductMentionTbl As CProductMentionTblEx = m_ProductMentionDict.SafeAdd(oOrderRecord.ProductID)
                    If oProductMentionTbl.Rows.Count > 0 Then
                        Dim oOrdDetailFormula As CSalesOrderDetailFormula = m_OrdHeaderFormula.ItemByProduct(oOrderRecord.ProductID)
                        Dim frmX As New frmWorkerMentionDetail(oProductMentionTbl, Me.GetfrmSalesWorkerSearch2, oOrdDetailFormula.ProductMentionTblWorker)
                        grdDetail.ShowChildForm(frmX, False, True)
                        If frmX.DialogResult = Windows.Forms.DialogResult.OK Then
                            If oOrdDetailFormula.ProductMentionTblWorker.Rows.Count > 0 Then
                                oOrderRecord.SalesWorkerID = C_MultiMentioned
                                oRow.Item(C_SalesWorkerID).Value = C_MultiMentioned
                            Else
                                oOrderRecord.SalesWorkerID = 0
                                oRow.Item(C_SalesWorkerID).Value = 0
                            End If
                            ' The line's 提成 follows the split, then the order's totals.
                            oOrdDetailFormula.CalculateFts()
                            oOrderRecord.SetValuesToGridRow(oRow)
                            m_OrdHeaderFormula.CalculateFts()
                            OnCalcTotal()

                            grdDetail.RefreshMe()

                        End If


                    Else
                        grdDetail.ShowInsightWindow(Me.GetfrmSalesWorkerSearch, False)
                        ' The picker is preset to the line's current worker and pointed flag.
                        GetfrmSalesWorkerSearch.UpdateSelectedWorker(oOrderRecord.SalesWorkerID, oOrderRecord.SalesWorkerPointed)
                    End If


                Else
                    grdDetail.ShowInsightWindow(Me.GetfrmSalesWorkerSearch, False)
                    GetfrmSalesWorkerSearch.UpdateSelectedWorker(oOrderRecord.SalesWorkerID, oOrderRecord.SalesWorkerPointed)
                End If

            ElseIf sColumnName = "DeleteBtn" Then
                Dim oDetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord = oRow.Tag
                ' The record is read from Tag before the row goes, because removing the row loses
                ' it.
                m_OrdHeaderFormula.Remove(oDetailRecord.ProductID)
                m_SalesOrderHeaderTbl.OrderDetailTbl.Rows.Remove(oDetailRecord)
                grdDetail.Rows.Remove(e.RowIndex)
                pAdjustGridColumnWidths()
                OnCalcTotal()
            End If

        End If


    End Sub

    ''' <summary>
    ''' The single-worker picker's callback packs the worker ID into sender and the pointed flag
    ''' into e. Nothing happens if neither changed; for example, current worker 5 unpointed and new
    ''' worker 5 pointed still proceeds. Otherwise the ID goes into the row, the row is read into
    ''' the record, and the line and the order are recalculated.
    ''' </summary>
    Private Sub grdDetail_InsightExecUserFunc(ByVal sender As Object, ByVal e As Object) Handles grdDetail.InsightExecUserFunc

        Dim oCurRow As lbnCommon.ExportedRow = grdDetail.CurrentCell.Row
        Dim nCurWorkerID As Integer = TxtToNum(oCurRow.Item(C_SalesWorkerID).Value)

        Dim nNewWorkerID As Integer = CInt(sender)
        Dim bNewPointed As Boolean = CBool(e)

        With oCurRow
            Dim oDetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord
            oDetailRecord = .Tag
            If nCurWorkerID = nNewWorkerID _
              AndAlso oDetailRecord.SalesWorkerPointed = bNewPointed Then Exit Sub

            grdDetail.BeginUpdate()
            oCurRow.Item(C_SalesWorkerID).Value = nNewWorkerID
            oDetailRecord.GetValuesFromGridRow(oCurRow, False)
            oDetailRecord.SalesWorkerPointed = bNewPointed

            m_OrdDetailFormula = m_OrdHeaderFormula.ItemByProduct(oDetailRecord.ProductID)
            ' Calculation parameters are loaded again before recalculating, because a worker
            ' change can alter them; quantity edits skip this step.
            m_OrdDetailFormula.LoadCalcParameters()
            m_OrdDetailFormula.CalculateFts()
            oDetailRecord.SetValuesToGridRow(oCurRow)
            m_OrdHeaderFormula.CalculateFts()

            grdDetail.EndUpdate(True)
            OnCalcTotal()

        End With

    End Sub

    ''' <summary>
    ''' Any validated cell, not only the quantity, goes through OnModifyRowQty, which reads the
    ''' whole row into its record and recalculates.
    ''' </summary>
    Private Sub grdDetail_CellValidated(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.CellEventArgs) Handles grdDetail.CellValidated
        If grdDetail.RowIsValid(e.RowIndex) Then
            Dim oRow As lbnCommon.ExportedRow = grdDetail.Rows(e.RowIndex)
            Dim fQty As Single = TxtToNum(oRow.Item("QtyOrdered").Value)
            Me.OnModifyRowQty(oRow, fQty)

        End If
    End Sub

    ''' <summary>
    ''' Resolves the typed code through GetDetailExtend. If no product is found, the box is refilled
    ''' from the record's ProductID and ProductCode and selected for retyping. A product that is not
    ''' Available resets Key to 0, so the following add does nothing. A valid product sets Key and
    ''' replaces the typed text with the stored code.
    ''' </summary>
    Private Sub txtProductCode_TextBoxValidated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProductCode.TextBoxValidated
        Dim nCode As String = txtProductCode.Text
        If Len(txtProductCode.Text) < 1 Then Exit Sub

        Dim oProductRecord As CProductTbl.CProductRecord
        oProductRecord = m_ProductTbl.NewRecord(lbeRecordState.rsModified)
        If Not oProductRecord.GetDetailExtend(nCode) Then
            MsgBox("产品代码不存在!", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, g_App.MsgBoxTitle)
            txtProductCode.Key = oProductRecord.ProductID
            txtProductCode.Text = oProductRecord.ProductCode
            txtProductCode.TextBoxSelect()
        Else
            If oProductRecord.State <> lbeProductState.Available Then
                txtProductCode.Key = 0
                txtProductCode.Text = ""
                MsgBox("产品已被停用！", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly)
            Else
                txtProductCode.Key = oProductRecord.ProductID
                txtProductCode.Text = oProductRecord.ProductCode
            End If

        End If

    End Sub

    ''' <summary>
    ''' Replaces stored integer values with display text. System fill items matched by column name
    ''' win; otherwise the detail field's own combo items are used if it has any. Nothing is changed
    ''' until the header table exists.
    ''' </summary>
    Private Sub grdDetail_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grdDetail.CellFormatting
        If Not m_SalesOrderHeaderTbl Is Nothing Then
            Dim oIntKeyVList As lbDataAccessHelper.lbnDataAccess.TIntKeyValueList
            oIntKeyVList = g_App.GetSysFillItems(e.Cell.Column.Name)
            If Not oIntKeyVList Is Nothing Then
                e.Value = oIntKeyVList.GetValue(e.Value)
            Else
                Dim oField As lbDataAccessHelper.lbnDataAccess.TField = Nothing
                If m_SalesOrderHeaderTbl.OrderDetailTbl.Fields.TryGetValue(e.Cell.Column.Name, oField) Then
                    If oField.HasComboBoxFillItems Then e.Value = oField.ComboBoxFillItems.GetValue(e.Value)

                End If
            End If

        End If


    End Sub




    ''' <summary>
    ''' True when the product was added or merged into its line, False for IDs below 1.
    ''' </summary>
    Public Function AddProduct(ByVal nProductID As Integer) As Boolean Implements IProductGet.AddProduct
        Return OnAddProduct(nProductID, 1) IsNot Nothing
    End Function

    ''' <summary>
    ''' Each ID is added with quantity 1 in array order, and the result of each add is not used.
    ''' </summary>
    Public Function AddProducts(ByVal arrProductID() As Integer) As Boolean Implements IProductGet.AddProducts
        For I As Integer = 0 To arrProductID.GetUpperBound(0)
            AddProduct(arrProductID(I))
        Next

    End Function

    Public ReadOnly Property Caller() As Object Implements IProductGet.Caller
        Get
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' Tells callers that this form takes products one at a time.
    ''' </summary>
    Public Function IsMultiSelected() As Boolean Implements IProductGet.IsMultiSelected
        Return False
    End Function

    ''' <summary>
    ''' Skips Nothing and FIT members, and Nothing converts to False as the Boolean result. The
    ''' upgrade rules are loaded once and kept for the life of the form. Any upgrade message comes
    ''' back through rtMsg.
    ''' </summary>
    Private Function OnMemberAutoUpgrade(ByVal oMemberRecord As CMemberTbl.CMemberRecord, ByRef rtMsg As String) As Boolean
        If oMemberRecord Is Nothing Then Return Nothing
        If oMemberRecord.IsFIT Then Return Nothing
        If m_MemberUpgradeTbl Is Nothing Then
            m_MemberUpgradeTbl = New CMemberUpgradeTbl(g_App)
            m_MemberUpgradeTbl.LoadFromTable()
        End If

        Dim oMemberUpgradeOp As New CMemberUpgradeOp(g_App)
        Dim bNUgraded As Boolean

        bNUgraded = oMemberUpgradeOp.AutoUpgrade(m_MemberUpgradeTbl, oMemberRecord, rtMsg)
        If bNUgraded Then

        End If

        Return bNUgraded
    End Function

    ''' <summary>
    ''' Skipped while the update flag is on, and errors are ignored, for example when the product
    ''' cache is not loaded. The KList popup's width comes from its longest item and is kept between
    ''' 400 and half the screen width: a measured 300 becomes 400, and on a 1366-wide screen a
    ''' measured 900 becomes 683. The popup is placed bottom right, and the grid columns are
    ''' resized.
    ''' </summary>
    Private Sub frmMemberConsumeEx_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Me.IsUpdating Then Exit Sub
        On Error Resume Next
        Dim nMaxLeftString As Integer = g_App.CacheContainer.ProductStkListItems.StkListBoxColumns.GetListMaxCharsCount()
        Dim nKListWidth As Integer = KList.MeasureWidth(nMaxLeftString)
        If nKListWidth < 400 Then
            nKListWidth = 400
        End If

        If nKListWidth > PCInfo.GetScreenSize.Width / 2 Then
            nKListWidth = PCInfo.GetScreenSize.Width / 2

        End If

        KList.Width = nKListWidth

        Dim nFormWidth As Integer = Me.ClientSize.Width
        Dim nFormHeight As Integer = Me.ClientSize.Height
        ' For example, a client width of 1200 with a 400-wide list puts its left edge at 794.
        Dim nKListLeft As Integer = nFormWidth - nKListWidth - 3 - 3 '3 for shadow;3 for left
        Dim nKListTop As Integer = Me.TableLayoutPanel3.Height - Me.KList.Height - 3 '3 for shadow

        ' The popup moves only if it fits fully inside the form.
        If nKListLeft > 0 AndAlso nKListTop > 0 Then
            KList.Location = New Point(nKListLeft, nKListTop)
        End If

        pAdjustGridColumnWidths()
    End Sub

    ''' <summary>
    ''' The chosen popup item's related record gives the product ID, and one unit is added.
    ''' </summary>
    Private Sub KList_OK(ByVal oStkListBoxItemObject As lbDataAccessHelper.lbnDataAccess.PopupList.IStkListBoxItemObject) Handles KList.OK
        If oStkListBoxItemObject IsNot Nothing Then
            Dim oProductRecord As CProductMainFieldTbl.CProductMainFieldRecord = oStkListBoxItemObject.RelatedRecord
            Me.AddProduct(oProductRecord.ProductID)

        End If

    End Sub

    ''' <summary>
    ''' Moving the splitter only changes the space ProductName has to fill, so only that column is
    ''' resized.
    ''' </summary>
    Private Sub SplitContainer1_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        If Me.IsUpdating() Then
            Return
        End If
        pAdjustGridColumnWidths("ProductName")
    End Sub

    ''' <summary>
    ''' Function keys are matched by substring, ignoring case. Line discount and present quantity
    ''' edit the current line's record in a password-checked dialog. The new values are then copied
    ''' into the row and OnModifyRowQty is called with the unchanged quantity just to recalculate.
    ''' Whole-order discount and zero removal edit the header and refresh the totals. Refresh runs
    ''' the Load handler again.
    ''' </summary>
    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnUserRight.CFuncExecArgs) Handles CtlToolBar1.ExecuteFunc

        Dim sFuncKey As String = e.Func.KeyValue
        Dim frmX As frmMemberConsume_Val = Nothing
        If InStr(sFuncKey, "opOrderLineDiscount", CompareMethod.Text) > 0 Then
            Dim oDetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord = GetCurDetailRecord()
            If Not oDetailRecord Is Nothing Then
                frmX = New frmMemberConsume_Val(oDetailRecord, frmUserVerifyPwd.lbeVerifyRightType.OrderLineDiscount)
                If frmX.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    With grdDetail.Rows(grdDetail.CurrentRowIndex)
                        .Item("DiscountUserID").Value = oDetailRecord.DiscountUserID
                        .Item("DiscountFactor").Value = oDetailRecord.DiscountFactorPointed
                        Dim QtyOrdered As Single
                        QtyOrdered = oDetailRecord.QtyOrdered
                        OnModifyRowQty(grdDetail.Rows(grdDetail.CurrentRowIndex), QtyOrdered)
                    End With
                End If

            Else
                MsgBox("请先选择要打折的商品！", MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            End If

        ElseIf InStr(sFuncKey, "opWholeDiscount", CompareMethod.Text) > 0 Then
            frmX = New frmMemberConsume_Val(m_CurSalesOrderHRecord, frmUserVerifyPwd.lbeVerifyRightType.WholeOrderDiscount)
            If frmX.ShowDialog() = Windows.Forms.DialogResult.OK Then
                OnCalcTotal()
            End If
        ElseIf InStr(sFuncKey, "opRemoveZeroMoney", CompareMethod.Text) > 0 Then
            frmX = New frmMemberConsume_Val(m_CurSalesOrderHRecord, frmUserVerifyPwd.lbeVerifyRightType.ZeroMoneyAmount)
            If frmX.ShowDialog() = Windows.Forms.DialogResult.OK Then
                OnCalcTotal()
            End If

        ElseIf InStr(sFuncKey, "opSetPresentQty", CompareMethod.Text) > 0 Then
            Dim oDetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord = GetCurDetailRecord()
            If Not oDetailRecord Is Nothing Then
                frmX = New frmMemberConsume_Val(oDetailRecord, frmUserVerifyPwd.lbeVerifyRightType.SetPresentQty)
                If frmX.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    With grdDetail.Rows(grdDetail.CurrentRowIndex)
                        .Item("QtyPresent").Value = oDetailRecord.QtyPresent
                        .Item("PresentUserID").Value = oDetailRecord.PresentUserID
                        Dim QtyOrdered As Single
                        QtyOrdered = oDetailRecord.QtyOrdered
                        OnModifyRowQty(grdDetail.Rows(grdDetail.CurrentRowIndex), QtyOrdered)
                    End With

                End If
            Else
                MsgBox("请先选择要赠送的商品！", MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            End If

        ElseIf InStr(sFuncKey, "opOpenMoneyBox", CompareMethod.Text) > 0 Then
            btnOpenMoneyBox_Click(Me, Nothing)

        ElseIf InStr(sFuncKey, "opConsumeRefresh", CompareMethod.Text) > 0 Then
            ' Reloading makes a new product table and a new empty order for the constructor's
            ' member, so the current lines are dropped.
            frmMemberConsumeEx_Load(sender, Nothing)
        End If


    End Sub

    ''' <summary>
    ''' Returns the current row's detail record, or Nothing when the grid is empty or has no valid
    ''' current row.
    ''' </summary>
    Private Function GetCurDetailRecord() As CSalesOrderDetailTbl.CSalesOrderDetailRecord
        If grdDetail.Rows.Count > 0 AndAlso grdDetail.RowIsValid(grdDetail.CurrentRowIndex) Then
            Return grdDetail.Rows(grdDetail.CurrentRowIndex).Tag
        Else
            Return Nothing
        End If

    End Function


    ''' <summary>
    ''' Does nothing unless the cash drawer is enabled. An LPT drawer opens through LPT1; otherwise
    ''' the open command goes out through the customer display's serial port at its configured baud
    ''' rate, which replaces the default of 2400.
    ''' </summary>
    Private Sub btnOpenMoneyBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenMoneyBox.Click
        With g_App.Hardware.HardwareSettingRecord
            If .MoneyBoxEnabled = lbeYesNo.Yes Then
                Dim sCommandPortName As String = ""

                Dim nBaudRate As Integer = 2400
                If .MoneyBoxStartBy = lbeHardwareType.LPT Then
                    VIPCardHardwareLib.lbnDevices.LPT.OpenMoneyBox("LPT1")
                Else
                    sCommandPortName = .GetCustomerDisplayPortNumName
                    nBaudRate = .CustomerDisplayBaudRate
                    VIPCardHardwareLib.lbnDevices.Display.TCustomerDisplayFunc.SendTestData(Nothing, VIPCardHardwareLib.lbnDevices.Display.CustomerDispiayType.OpenMoneyBox, "", sCommandPortName, nBaudRate)

                End If


            End If
        End With
    End Sub

    Private Sub CtlToolBar1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtlToolBar1.Load

    End Sub
End Class
