' Runs a point-of-sale consumption screen made of a product code box, a detail grid and a header
' formula that recalculates each line and the order total. Every grid row carries its order-detail
' record in its Tag. Products arrive through OnAddProduct from several paths: code lookup, the
' search window, the Add button, IProductGet, a re-read member card, or a parked order being
' replayed. OnAddProduct merges repeats by ProductID, recalculates the line, then refreshes totals
' through OnCalcTotal. CreateEmptySalesOrder must run before any product is added, because it
' builds the header record, the formula and the extra grid columns that OnAddProduct relies on.
' Before an order is parked or paid, OnUpdateOrderData pulls grid values back into the records;
' after payment the order may be frozen until a new empty order is created.
Imports System.Data
Imports System.Collections.Generic
Imports VIPCardLibrary
Imports VIPCardLibrary.Sales.Order
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Formulas

Imports NetGrid = beldeLio.NetGrid
Imports IGridInsightWindow = beldeLio.lbnCommon.IGridInsightWindow
Imports IChoiceList = lbDataAccessHelper.lbnDataAccess.IInsightWindow

Imports PositionEventArgs = beldeLio.lbnCommon.PositionEventArgs
Imports CellEventArgs = beldeLio.lbnCommon.CellEventArgs
Imports IInsightWindow = lbDataAccessHelper.lbnDataAccess.IInsightWindow
Imports System.Windows.Forms
Imports VIPCardHardwareLib.lbnDevices.Display
Imports VIPCardLibrary.Enums

''' <summary>
''' Implements IProductGet so product search windows can push chosen product IDs into the current
''' order; each pushed ID is added with quantity 1.
''' </summary>
Public Class frmPosConsume
    Implements IProductGet

    Public Const C_FuncKey = "opPosConsume"
    ''' <summary>
    ''' Function key handed to the message sender when a consumption message is sent after checkout.
    ''' </summary>
    Public Const C_FuncKeySameAs = "opMemberConsume"

    ''' <summary>
    ''' Created in OnMyFormLoad, or lazily by ProductEnquiry; used to load product details for new
    ''' lines and returned by CurrentTable.
    ''' </summary>
    Private m_ProductTbl As VIPCardLibrary.Products.CProductTbl '产品表

    Private m_ProductEnquiry As VIPCardLibrary.Products.CProductEnquiry '产品查询

    '客户信息
    Private m_MemberTbl As CMemberTbl = Nothing '客户表

    ''' <summary>
    ''' Member to open the first order with; the default constructor leaves 0, which
    ''' CreateEmptySalesOrder treats as a walk-in customer.
    ''' </summary>
    Private m_InitMemberID As Integer = 0

    Private WithEvents m_CategTreeViewMgr As lbDataAccessHelper.lbnDragTree.TreeViewManager '售卡或续费的分类树

    ''' <summary>
    ''' Built once by the first CreateEmptySalesOrder and reused; each new order is a fresh added
    ''' record in it, and OnUpdateOrderData rebuilds its detail rows from the grid.
    ''' </summary>
    Private m_SalesOrderHeaderTbl As CSalesOrderHeaderTbl
    ''' <summary>
    ''' Replaced by gGetMemberRecord on every new order; checkout checks IsFIT on it before sending
    ''' a message.
    ''' </summary>
    Private m_MemberRecord As CMemberTbl.CMemberRecord '客户表

    ''' <summary>
    ''' Header record of the order on screen; its OrderDetailTbl receives a detail record for each
    ''' new grid line.
    ''' </summary>
    Private m_CurSalesOrderHRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord

    ''' <summary>
    ''' The header formula holds one detail formula per product, found by ProductID;
    ''' m_OrdDetailFormula is whichever line formula was last used.
    ''' </summary>
    Private m_OrdHeaderFormula As Formulas.CSalesOrderHeaderFormula
    Private m_OrdDetailFormula As Formulas.CSalesOrderDetailFormula

    ''' <summary>
    ''' Worker search window, created on the first click of a row's "..." button and reused
    ''' afterwards.
    ''' </summary>
    Private m_frmSalesWorkerSearch As frmSalesWorkerSearch = Nothing

    '结帐后停用
    Private m_IsStoppedState As Boolean = False

    Private m_MsgTemplateTbl As VIPCardLibrary.Sys.Msg.CMsgTemplateTbl = Nothing '短信模板表
    Private m_MsgSender As VIPCardLibrary.Sys.Msg.CMsgSender '短信发送器
    ''' <summary>
    ''' Upgrade rules are loaded from the table once, on the first auto-upgrade, and cached here.
    ''' </summary>
    Private m_MemberUpgradeTbl As CMemberUpgradeTbl = Nothing

    ''' <summary>
    ''' Built on the first Enter in the product code box; it searches both consume and period-card
    ''' sales product types.
    ''' </summary>
    Private m_ProductLikeEnquiry As Products.CProductLikeEnquiry
    ''' <summary>
    ''' Remembers the auto-print and auto-message checkboxes; values are read on load and stored on
    ''' FormClosed.
    ''' </summary>
    Private m_FormSetting As TFormSetting

    ''' <summary>
    ''' Opens with a walk-in member. The member table gets a CMemberFITRecord as its current record
    ''' before the designer code runs, and only then is the member info control bound to the table.
    ''' </summary>
    Public Sub New()
        m_MemberTbl = New CMemberTbl(g_App, True, False)
        m_MemberRecord = New CMemberTbl.CMemberFITRecord(m_MemberTbl)
        m_MemberTbl.CurRecord = m_MemberRecord

        ' 此调用是设计器所必需的。
        InitializeComponent()
        CtlMemberInfo1.Init(m_MemberTbl, True)
        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    ''' <summary>
    ''' Only stores the member ID here; that member is loaded when OnMyFormLoad calls
    ''' CreateEmptySalesOrder.
    ''' </summary>
    Public Sub New(ByVal nMemberID As Integer)
        m_InitMemberID = nMemberID
        m_MemberTbl = New CMemberTbl(g_App, True, False)

        ' 此调用是设计器所必需的。
        InitializeComponent()
        CtlMemberInfo1.Init(m_MemberTbl, True)
        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    ''' <summary>
    ''' Lazily creates the consume product table and its enquiry. If OnMyFormLoad has already made
    ''' m_ProductTbl, the enquiry wraps that same table.
    ''' </summary>
    Public ReadOnly Property ProductEnquiry() As Products.CProductEnquiry
        Get
            If m_ProductTbl Is Nothing Then
                m_ProductTbl = New Products.CProductTbl(g_App, Products.lbeProductType.Consume, False)
            End If

            If m_ProductEnquiry Is Nothing Then
                m_ProductEnquiry = New Products.CProductEnquiry(m_ProductTbl, True)
            End If
            Return m_ProductEnquiry
        End Get
    End Property

    ''' <summary>
    ''' Starts a fresh order for the parked order's member, then replays each parked line by product,
    ''' quantity and worker. Unit price -1 means prices come from current product data, and each
    ''' line keeps its stored worker. Grid repaints are batched and the
    ''' database work is bracketed as one task.
    ''' </summary>
    Public Sub CreateOrderBySuspendOrder(ByVal oSuspendOrder As CSalesOrderHeaderCacheTbl)

        ' The new order starts with an empty grid, so the replayed lines only merge among
        ' themselves.
        CreateEmptySalesOrder(oSuspendOrder.CurOrderHeaderRecord.MemberID)

        grdDetail.BeginUpdate()
        Try
            g_App.DB.BeginTask()
            With oSuspendOrder.OrderDetailTbl
                ' Replay goes through OnAddProduct, so two parked lines with the same ProductID
                ' become one line with their quantities summed.
                For i As Integer = 0 To .Rows.UBound
                    With CType(.Rows.Item(i), CSalesOrderDetailTbl.CSalesOrderDetailRecord)
                        OnAddProduct(.ProductID, .QtyOrdered, -1, .SalesWorkerID)
                    End With
                Next
            End With

        Catch oEx As Exception
            ' An exception stops the replay at the failing line; lines added before it stay in the
            ' grid, and the task is still closed.
            MsgBox(oEx.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)

        Finally
            g_App.DB.EndTask()
        End Try

        grdDetail.EndUpdate(True)

    End Sub

    '添加产品
    Private Function OnAddProduct(ByVal nProductID As Integer, ByVal nQty As Single, Optional ByVal fUserUnitPrice As Single = -1, Optional ByVal nSalesWorkerID As Integer = 0) As CSalesOrderDetailTbl.CSalesOrderDetailRecord
        ' Adds nQty of a product or merges it into that product's existing line, then returns the
        ' line's detail record. Any ID below 1 returns Nothing and leaves the grid untouched.
        If nProductID < 1 Then Exit Function

        Dim oNetGrid As NetGrid = grdDetail
        ' Find returns -1 when no row has this ProductID, so a product holds at most one line. For
        ' example, adding product 12 with quantity 1 twice gives a single row with QtyOrdered 2.
        Dim nRow As Integer = oNetGrid.Find("ProductID", CStr(nProductID))

        Dim oOrderDetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord
        Dim oLvRow As beldeLio.lbnCommon.ExportedRow
        Dim oProductRecord As Products.CProductTbl.CProductRecord

        oNetGrid.BeginUpdate()
        If nRow > -1 Then
            '产品已经存在
            oLvRow = oNetGrid.Rows.Item(nRow)
            ' Edits the user made in the row are pulled into the record first, so adding quantity
            ' does not discard a changed price or worker.
            oOrderDetailRecord = oLvRow.Tag
            '产品存在值做相应改动
            oOrderDetailRecord.GetValuesFromGridRow(oLvRow, False)
            oOrderDetailRecord.QtyOrdered += nQty
            ' Worker and price are overwritten only when positive; 0 or -1 keeps the line's
            ' current values.
            If nSalesWorkerID > 0 Then
                oOrderDetailRecord.SalesWorkerID = nSalesWorkerID
            End If
            If fUserUnitPrice > 0 Then
                oOrderDetailRecord.UnitPrice = fUserUnitPrice
            End If

            ' This product's line formula was registered when its row was first created, so it is
            ' looked up rather than rebuilt.
            m_OrdDetailFormula = m_OrdHeaderFormula.ItemByProduct(oOrderDetailRecord.ProductID)

            m_OrdDetailFormula.CalculateFts()
        Else
            '产品不存在
            oLvRow = oNetGrid.Rows.Add("")
            ' A new detail record joins the current order's detail table. The product record is a
            ' scratch record: it loads its details and has its special sales price adjusted before
            ' its data is copied into the line.
            oOrderDetailRecord = m_CurSalesOrderHRecord.OrderDetailTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsAdded)
            oProductRecord = m_ProductTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsModified)

            oProductRecord.ProductID = nProductID
            oProductRecord.GetDetail()
            oProductRecord.AdjustSpecialProductSalesPrice()

            m_CurSalesOrderHRecord.OrderDetailTbl.Rows.AddObject(oOrderDetailRecord, -1)

            If nSalesWorkerID > 0 Then
                oOrderDetailRecord.SalesWorkerID = nSalesWorkerID
            Else
                ' With no worker given, the new line takes the worker of the row just above it.
                ' The new row already sits at UBound, so UBound > 0 means an earlier row exists.
                ' For example, with 2 rows present the new row makes UBound 2, and the worker is
                ' copied from row 1. The first line of an order gets no worker this way.
                If oNetGrid.Rows.UBound > 0 Then
                    oOrderDetailRecord.SalesWorkerID = mdlFuncs.TxtToNum(oNetGrid.Rows.Item(oNetGrid.Rows.UBound - 1).Item("SalesWorkerID").Value)
                End If
            End If

            ' Quantity is added after the product data is copied, and a positive user price then
            ' replaces the copied price.
            oOrderDetailRecord.CopyDataFromProduct(oProductRecord)
            oOrderDetailRecord.QtyOrdered += nQty
            If fUserUnitPrice > 0 Then
                oOrderDetailRecord.UnitPrice = fUserUnitPrice
            End If
            ' The line formula made from the record and product is registered with the header
            ' formula, so later ItemByProduct and ContainsKey calls find it by ProductID.
            m_OrdDetailFormula = m_OrdHeaderFormula.Add(oOrderDetailRecord, oProductRecord)

            m_OrdHeaderFormula.Add(m_OrdDetailFormula)
            m_OrdDetailFormula.CalculateFts()

            oLvRow.Tag = oOrderDetailRecord
        End If

        ' Shows the name of the product just added or merged.
        lblProductName.Text = m_OrdDetailFormula.ProductRecord.ProductName

        ' Writes the recalculated record back into the grid row.
        oOrderDetailRecord.SetValuesToGridRow(oLvRow)

        If nRow < 0 Then
            '增加的行，自动调整列的宽度
            oNetGrid.AutoResizeColumn("ProductCode")
        End If

        ' Selects and scrolls to the touched row, so repeated scans keep the current line in view.
        oNetGrid.CurrentRowIndex = oLvRow.RowIndex
        oNetGrid.EnsureRowVisible(oLvRow.RowIndex)

        oNetGrid.EndUpdate(True)
        ' Order totals are refreshed only after the grid update has ended.
        OnCalcTotal()
        Return oOrderDetailRecord
    End Function

    '修改数量
    Private Sub OnModifyRowQty(ByVal oRow As beldeLio.lbnCommon.ExportedRow, ByVal nNewQty As Single)
        Dim oNetGrid As NetGrid = grdDetail
        Dim oOrderDetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord
        oOrderDetailRecord = oRow.Tag
        oNetGrid.BeginUpdate()
        oOrderDetailRecord.GetValuesFromGridRow(oRow, False)
        oOrderDetailRecord.QtyOrdered = nNewQty

        ' A row whose product has no line formula keeps its record values without being
        ' recalculated.
        If m_OrdHeaderFormula.ContainsKey(oOrderDetailRecord.ProductID) Then
            m_OrdDetailFormula = m_OrdHeaderFormula.ItemByProduct(oOrderDetailRecord.ProductID)
            m_OrdDetailFormula.CalculateFts()

        End If

        oOrderDetailRecord.SetValuesToGridRow(oRow)

        oNetGrid.EndUpdate(True)
        OnCalcTotal()
    End Sub

    ''' <summary>
    ''' Recalculates the whole order, then shows the order's discounted total and stored score in
    ''' the text boxes. The grid footers instead sum the grid columns row by row, and the total is
    ''' sent to the customer display.
    ''' </summary>
    Private Sub OnCalcTotal()

        m_OrdHeaderFormula.CalculateFts()
        txtTotalAmountDiscount.EditorValue = CFormat.FormatNumber2(m_CurSalesOrderHRecord.TotalAmountDiscount)
        txtTotalScoreQty.EditorValue = m_CurSalesOrderHRecord.StoredScoreQty

        grdDetail.BeginUpdate()
        ' Footers stay hidden until the first total is calculated.
        If Not grdDetail.ColumnFooters.Visible Then
            grdDetail.ColumnFooters.Visible = True
        End If
        grdDetail.ColumnFooters.Text("ProductName") = "合计："


        grdDetail.ColumnFooters.Text("LineAmountDiscount") = CFormat.FormatNumber2(grdDetail.Columns("LineAmountDiscount").CalcTotalVal())
        grdDetail.ColumnFooters.Text("QtyOrdered") = grdDetail.Columns("QtyOrdered").CalcTotalVal()
        grdDetail.ColumnFooters.Text("StoredScoreQty") = grdDetail.Columns("StoredScoreQty").CalcTotalVal()

        grdDetail.EndUpdate(True)

        lblWholeOrderRule.Text = m_OrdHeaderFormula.GetWholeOrderRuleDesc()

        ' The customer display gets the header record's discounted total, the same figure shown in
        ' txtTotalAmountDiscount.
        Dim nAmount As Double = m_OrdHeaderFormula.SalesOrderHeaderRecord.TotalAmountDiscount
        TCommonOperation.gCustomerDisplay(CustomerDispiayType.Price, nAmount)
    End Sub

    ''' <summary>
    ''' Returns the product table, which is the same table given to the grid-control dialog.
    ''' </summary>
    Public Function CurrentTable() As lbDataAccessHelper.lbnDataAccess.TTableBase
        Return m_ProductTbl
    End Function

    Public Sub OnGridControlBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim oFrm As New frmGrid_Control(Me, m_ProductTbl)
        oFrm.ShowDialog(g_App.MainForm)

    End Sub

    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)

        ' The Long row bounds are narrowed with CInt, which raises an overflow for values outside
        ' the Integer range.
        m_ProductTbl.FillGrid(grdDetail, CInt(nEnquiryStartRowNbr), CInt(nEnquiryEndRowNbr))
    End Sub

    ''' <summary>
    ''' Clears the grid and makes it read-only. The cursor row is restored from the form's stored
    ''' global value when the grid has no current row past 0, and applied only if that row is valid.
    ''' </summary>
    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)
        Dim nCursorRowIndex As Integer
        Dim oNetGrid As NetGrid = grdDetail

        nCursorRowIndex = grdDetail.CurrentRowIndex
        If nCursorRowIndex <= 0 Then
            nCursorRowIndex = g_App.AppService.GlobalValue(Me.Name & ".NetGrid")
        End If

        oNetGrid.BeginUpdate()
        oNetGrid.Clear()
        CGridFormat.SetGridReadOnly(grdDetail)
        grdDetail.AllowUserToAddRows = False
        If oNetGrid.RowIsValid(nCursorRowIndex) Then
            oNetGrid.CurrentCell = oNetGrid.Cells(nCursorRowIndex, 0)
        End If
        oNetGrid.EndUpdate(True)

        oNetGrid = Nothing
    End Sub

    ''' <summary>
    ''' Adds the product code column before ProductID and the product name column after the code. It
    ''' also appends a delete button column and places a "..." worker button right after
    ''' SalesWorkerID. Both button columns are added without a Contains check, so this expects
    ''' columns freshly laid out by FillGrid, as CreateEmptySalesOrder does.
    ''' </summary>
    Private Sub OnAfterFilledGrid()

        Dim oNetGrid As NetGrid = grdDetail
        oNetGrid.BeginUpdate()
        Dim oIdCol As beldeLio.lbnCommon.ExportedColumn = oNetGrid.Columns("ProductID")
        Dim oColumn As beldeLio.lbnCommon.ExportedColumn
        If oNetGrid.Columns.Contains("ProductCode") Then
            oColumn = oNetGrid.Columns("ProductCode")
        Else
            ' Inserting at ProductID's index pushes ProductID one place right, so the code column
            ' shows in front of it.
            oColumn = oNetGrid.Columns.Insert("ProductCode", oIdCol.Index)
        End If
        oColumn.Text = " 产品代码"
        oNetGrid.AutoResizeColumn(oColumn.Index)

        If oNetGrid.Columns.Contains("ProductName") Then
            oColumn = oNetGrid.Columns("ProductName")
        Else
            ' Placed right after the code column, whichever way that column was obtained.
            oColumn = oNetGrid.Columns.Insert("ProductName", oColumn.Index + 1)
        End If
        oColumn.Text = "产品名称"
        ' The name column is 1.5 times the default width; for example, a default of 100 gives 150.
        oColumn.Width = oNetGrid.Columns.DefaultColumnWidth * 1.5
        oNetGrid.ColumnHeaders(oColumn.Index).HorizontalAlignment = beldeLio.Enums.HorizontalAlignment.Left

        oColumn = oNetGrid.Columns.Add("DeleteBtn", "删除", 50)
        oColumn.ColumnType = beldeLio.Enums.NetGridColumnType.Button

        Dim oImageList As ImageList = TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)
        oColumn.ButtonImage = oImageList.Images(TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Delete))
        oImageList = Nothing

        oNetGrid.AllowUserToAddRows = False
        oNetGrid.ReadOnly = False
        ' The grid is made writable as a whole, and COrderLineOp then decides which columns the
        ' user may edit.
        Operations.COrderLineOp.SetGridEditableColumns(oNetGrid)
        oNetGrid.Columns("LineAmountDiscount").ForeColor = Color.Red
        oNetGrid.Columns("StoredScoreQty").ForeColor = Color.Red

        ' The worker button goes right after SalesWorkerID; grdDetail_CellButtonClick opens the
        ' worker search from it.
        oColumn = oNetGrid.Columns("SalesWorkerID")
        oColumn = oNetGrid.Columns.Insert("FindWorkerBtn", oColumn.Index + 1)
        oColumn.ColumnType = beldeLio.Enums.NetGridColumnType.Button

        oColumn.Text = "..."
        ' A third of the default width; for example, a default of 90 gives 30.
        oColumn.Width = oNetGrid.Columns.DefaultColumnWidth / 3
        oNetGrid.AllowUserToResizeColumns = False
        oNetGrid.ExpandLastSecondColumnWidth = True

        oNetGrid.EndUpdate(True)
    End Sub

    Private Sub frmPosConsume_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Focusing the code box on every activation lets a scanner type into it at once; any error
        ' from this is ignored.
        On Error Resume Next
        txtProductCode.TextBoxSelect()
    End Sub

    Private Sub frmPosConsume_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The setting object exists only if loading reached it, so a failed load stores nothing.
        If m_FormSetting IsNot Nothing Then
            m_FormSetting.StoreLastValues()
        End If
    End Sub

    Private Sub frmPosConsume_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If m_frmSalesWorkerSearch IsNot Nothing Then
            m_frmSalesWorkerSearch.Tag = "1"
        End If

    End Sub

    Private Sub frmPosConsume_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus

    End Sub
    ''' <summary>
    ''' F1 to F7 act as button shortcuts. Only F7 checks whether its button is enabled, so checkout
    ''' by key is blocked while the order is frozen, but the other keys call their handlers
    ''' regardless.
    ''' </summary>
    Private Sub frmPosConsume_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            Case Keys.F1 '添加项目
                Me.btnAddProduct_Click(sender, e)
            Case Keys.F2 '读卡
                Me.btnGetCard_Click(sender, e)
            Case Keys.F3 '挂单
                Me.btnSuspend_Click(sender, e)
            Case Keys.F4 '解挂
                Me.btnUndoSuspend_Click(sender, e)
            Case Keys.F5 '打印
                Me.btnPrint_Click(sender, e)
            Case Keys.F6 '清空
                Me.btnClearForm_Click(sender, e)
            Case Keys.F7 '结帐
                If btnCheckOut.Enabled Then Me.btnCheckOut_Click(sender, e)
        End Select
    End Sub

    Private Sub frmPosConsume_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Loading runs inside one database task. On failure the message is shown and Close is
        ' queued with BeginInvoke, so the form closes after the Load event returns.
        Try
            g_App.DB.BeginTask()
            OnMyFormLoad()
        Catch oEx As Exception
            MsgBox(oEx.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
        Finally
            g_App.DB.EndTask()
        End Try

    End Sub

    ''' <summary>
    ''' System parameters are refreshed before the first order is created, so that order and its
    ''' formula use current settings. The form settings are read afterwards, and errors are ignored
    ''' only for the final focus step.
    ''' </summary>
    Public Sub OnMyFormLoad()

        grdDetail.GridID = "opPosConsumeList"
        grdDetail.RowHeaders.Visible = False
        m_ProductTbl = New VIPCardLibrary.Products.CProductTbl(g_App, Products.lbeProductType.Consume, False)

        CGridFormat.InitNetGrid(grdDetail)

        '初始化系统参数
        g_App.CoreParameter().Refresh()
        ' Uses the member from the constructor, or 0 for a walk-in customer.
        CreateEmptySalesOrder(m_InitMemberID)

        m_FormSetting = New TFormSetting(g_App, Me)
        m_FormSetting.Add(chkAutoPrint)
        m_FormSetting.Add(chkAutoSendMsg)
        m_FormSetting.ReadlastValues()

        '短信
        TCommonOperation.gSetAotoSendMsgControl(chkAutoSendMsg)

        On Error Resume Next

        txtProductCode.TextBoxSelect()
    End Sub
    ''' <summary>
    ''' The product search window is created on the first search click and its ExecUserFunc event
    ''' handled below.
    ''' </summary>
    Private WithEvents m_ProductSearch As frmProductSearch

    ''' <summary>
    ''' e carries the chosen ProductID. The product is loaded to show its code, and Key is set so
    ''' the Add button can re-add the same product; then one unit is added.
    ''' </summary>
    Private Sub m_ProductSearch_ExecUserFunc(ByVal sender As Object, ByVal e As Object) Handles m_ProductSearch.ExecUserFunc
        Dim nProductID As Integer = e
        Dim oProductRecord As Products.CProductTbl.CProductRecord = m_ProductTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsModified)
        oProductRecord.ProductID = nProductID
        oProductRecord.GetDetail() '将明细数据加载到主数据中

        txtProductCode.Text = oProductRecord.ProductCode
        txtProductCode.Key = nProductID
        OnAddProduct(nProductID, 1)
    End Sub



    Private Sub txtProductCode_TextBoxKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtProductCode.TextBoxKeyPress
        ' Typed characters are upper-cased before they reach the box.
        e.KeyChar = UCase(e.KeyChar)
    End Sub

    ''' <summary>
    ''' On Enter, the typed text drives a like-search. One match adds that product at once, several
    ''' matches open a pick list, and none shows an error and reselects the text. For example, "A1"
    ''' matching one product adds it with quantity 1.
    ''' </summary>
    Private Sub txtProductCode_TextBoxKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProductCode.TextBoxKeyDown
        If e.KeyCode = Keys.Enter Then
            '处理查找或添加记录的事件

            If m_ProductLikeEnquiry Is Nothing Then
                Dim oProductLikeTbl As New Products.CProductTbl(g_App, Products.lbeProductType.Consume Or Products.lbeProductType.PeriodCardSales, False)
                m_ProductLikeEnquiry = New Products.CProductLikeEnquiry(oProductLikeTbl)
            End If

            Dim sProductCode As String = txtProductCode.Text
            If Len(sProductCode) > 0 Then
                '已输入代码
                Dim oTbl As DataTable


                ' The filter is rebuilt from the current text on every Enter, and the full select
                ' runs against the database.
                m_ProductLikeEnquiry.UserFilterWhere = m_ProductLikeEnquiry.GetUserFilterWhere(sProductCode)
                oTbl = g_App.DB.GetDataTable(m_ProductLikeEnquiry.GetSelectAllSql())

                If oTbl.Rows.Count = 1 Then
                    txtProductCode.Key = oTbl.Rows(0).Item("ProductID")
                    txtProductCode.Text = oTbl.Rows(0).Item("ProductCode")

                    OnAddProduct(txtProductCode.Key, 1)

                ElseIf oTbl.Rows.Count > 1 Then
                    ' The product is added only when the pick list closes with OK; Key and text
                    ' are updated after the add.
                    Dim oFrm As New frmProductLikeList(m_ProductLikeEnquiry, oTbl)

                    If oFrm.ShowDialog() = DialogResult.OK Then
                        OnAddProduct(oFrm.SelectedProductID, 1)
                        txtProductCode.Key = oFrm.SelectedProductID
                        txtProductCode.Text = oFrm.ProductCode
                    End If
                Else
                    MsgBox("消费项目不存在！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)

                    Me.txtProductCode.TextBoxSelect()
                    Exit Sub
                End If
                ' Selecting the text lets the next scan or typed code replace it.
                txtProductCode.SelectAll()
            Else
                MsgBox("请输入消费项目！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                Me.txtProductCode.TextBoxSelect()
            End If
        End If
    End Sub


    Private Sub btnAddProduct_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddProduct.Click
        ' The Add button uses the stored Key from the last lookup, not the text, and does nothing
        ' until a lookup has set it, nor on a checked-out order.
        If txtProductCode.Enabled AndAlso mdlFuncs.TxtToNum(txtProductCode.Key) > 0 Then
            Try
                g_App.DB.BeginTask()
                OnAddProduct(txtProductCode.Key, 1)
            Catch oEx As Exception
                MsgBox(oEx.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Finally
                g_App.DB.EndTask()
            End Try

        End If
    End Sub

    Private Sub txtProductCode_btnSearchClickButton() Handles txtProductCode.btnSearchClickButton
        If m_ProductSearch Is Nothing Then
            m_ProductSearch = New frmProductSearch(Me, Enums.lbeProductViewMode.Type)
        End If
        txtProductCode.ShowInsightWindow(m_ProductSearch)
    End Sub

    ''' <summary>
    ''' Simply passes the colour through to the base form.
    ''' </summary>
    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            MyBase.BackColor = value
        End Set
    End Property

    Private Sub txtProductCode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProductCode.Load

    End Sub


    ''' <summary>
    ''' Reads a member card and starts a new order for that member. Unless the order is frozen, the
    ''' current lines are first captured as product, price, quantity and worker, then replayed into
    ''' the new order. In the frozen state the new order starts empty.
    ''' </summary>
    Private Sub btnGetCard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetCard.Click
        Dim oFrm As New frmGetMemberRecord
        If oFrm.ShowDialog = Windows.Forms.DialogResult.OK Then
            '将原数据暂存
            Dim oListTmp As List(Of Products.TProductQtyOnly) = Nothing
            If Not m_IsStoppedState Then
                oListTmp = New List(Of Products.TProductQtyOnly)

                Dim oTmp As Products.TProductQtyOnly
                Dim oRow As beldeLio.lbnCommon.ExportedRow
                For i As Integer = 0 To grdDetail.Rows.UBound

                    oRow = grdDetail.Rows.Item(i)
                    oTmp = New Products.TProductQtyOnly(oRow.Item("ProductID").Value, oRow.Item("UnitPrice").NumericValue, oRow.Item("QtyOrdered").NumericValue)
                    oTmp.SalesWorkerID = oRow.Item("SalesWorkerID").NumericValue

                    oListTmp.Add(oTmp)

                Next

            End If

            CreateEmptySalesOrder(oFrm.MemberRecord.MemberID)
            If oListTmp IsNot Nothing Then
                Dim oInfo As Products.TProductQtyOnly
                For j As Integer = 0 To oListTmp.Count - 1
                    oInfo = oListTmp(j)
                    ' The price argument is left out, so the captured UnitPrice is not reapplied;
                    ' each replayed line takes its price from product data under the new member's
                    ' formula, while its worker is kept.
                    OnAddProduct(oInfo.ProductID, oInfo.Qty, , oInfo.SalesWorkerID)
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Parks the order with a reason; an empty grid does nothing. The last reason entered is
    ''' offered as the default next time.
    ''' </summary>
    Private Sub btnSuspend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSuspend.Click
        If grdDetail.Rows.Count < 1 Then
            Exit Sub
        End If

        Dim sOldNote As String = g_App.AppService().GlobalValue(Me.Name & "_Note")

        Dim oFrm As New frmSuspendReason(sOldNote)
        If oFrm.ShowDialog = Windows.Forms.DialogResult.OK Then
            '获得暂存原因
            Dim sReason As String = oFrm.OrderNote

            '保存表头表身信息到数据库
            Dim oSuspendHeaderTbl As New CSalesOrderHeaderCacheTbl(g_App, m_SalesOrderHeaderTbl.OrderType)

            Dim oSuspendDetailTbl As CSalesOrderDetailCacheTbl = oSuspendHeaderTbl.OrderDetailTbl
            Dim oDetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord = Nothing

            Dim oBatchSubmit As New TBatchSubmit(g_App)
            Dim oSuspendHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord

            oSuspendHeaderRecord = oSuspendHeaderTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsAdded)
            oSuspendHeaderTbl.CurRecord = oSuspendHeaderRecord

            ' Grid values are synced first, so the copied header and lines include the user's
            ' edits and fresh line numbers.
            OnUpdateOrderData()
            oSuspendHeaderRecord.CopyFrom(m_CurSalesOrderHRecord)
            oSuspendHeaderRecord.OrderNote = sReason

            oBatchSubmit.Add(oSuspendHeaderRecord)

            With m_CurSalesOrderHRecord.OrderDetailTbl
                For i As Integer = 0 To .Rows.UBound
                    oDetailRecord = oSuspendDetailTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsAdded)
                    oDetailRecord.CopyFrom(.Rows(i))
                    oSuspendDetailTbl.Rows.AddObject(oDetailRecord, -1)
                    oBatchSubmit.Add(oDetailRecord)
                Next
            End With


            ' Header and detail records are submitted in one transaction. Any database error rolls
            ' it all back and keeps the current order on screen; success starts a new walk-in
            ' order.
            g_App.DB.BeginTransaction()

            oBatchSubmit.SubmitExtend(False)
            If g_App.DB.Errors.Count > 0 Then
                g_App.DB.RollbackTransaction()
                g_App.DB.DisplayErrorMsgIfExist()
            Else
                g_App.DB.CommitTransaction()
                Me.CreateEmptySalesOrder(0)
            End If

            ' The reason is remembered whether or not the save succeeded.
            g_App.AppService().GlobalValue(Me.Name & "_Note") = sReason
        End If


    End Sub

    Private Sub btnUndoSuspend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUndoSuspend.Click
        ' The dialog receives this form; CreateOrderBySuspendOrder is the public entry that
        ' rebuilds an order from a parked one.
        Dim oFrm As New frmSuspendOrder(Me)
        If oFrm.ShowDialog() = Windows.Forms.DialogResult.OK Then

        End If
    End Sub

    ''' <summary>
    ''' Prints from the current header record through the print dialog.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If m_CurSalesOrderHRecord Is Nothing Then
            Exit Sub
        End If
        Dim oConsumePrint As New Printing.Operations.CNormalConsumePrint(Me.m_CurSalesOrderHRecord)

        Dim oFrm As New frmCommonPrint(oConsumePrint)

        oFrm.ShowDialog()

    End Sub


    ''' <summary>
    ''' Prints only when auto-print is checked. Errors are shown and not rethrown, so the checkout
    ''' steps after printing still run.
    ''' </summary>
    Private Sub PrintReportAuto()
        If m_CurSalesOrderHRecord Is Nothing Then
            Exit Sub
        End If

        If Not Me.chkAutoPrint.Checked Then
            Exit Sub
        End If

        Try

            Dim oConsumePrint As New Printing.Operations.CNormalConsumePrint(Me.m_CurSalesOrderHRecord)

            Dim oFrm As New frmCommonPrint(oConsumePrint)
            oFrm.PrintReportAuto()
        Catch oEx As Exception
            MsgBox(oEx.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        End Try
    End Sub

    Private Sub btnClearForm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearForm.Click
        CreateEmptySalesOrder(0)

    End Sub

    ''' <summary>
    ''' Needs at least one line. Grid values are synced into the records, then the payment form is
    ''' chosen by EnableSimplePayMode. Only an OK from payment runs the follow-up steps: member
    ''' auto-upgrade, the optional message, auto-print, and then either freezing the order or
    ''' starting a new one.
    ''' </summary>
    Private Sub btnCheckOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCheckOut.Click
        If grdDetail.Rows.Count < 1 Then
            MsgBox("至少要输入一项产品！", MsgBoxStyle.Critical)
            Exit Sub
        End If

        OnUpdateOrderData()

        Dim oPayArgs As New CTermsPaymentArgs(m_OrdHeaderFormula, m_CurSalesOrderHRecord)
        Dim oFrm As Form
        If g_App.CoreParameter.EnableSimplePayMode Then
            oFrm = New frmTermsPaymentSimple(oPayArgs)
        Else
            oFrm = New frmTermsPayment(oPayArgs)
        End If

        If oFrm.ShowDialog() = DialogResult.OK Then
            '发送短信
            Dim sAutoUgradeMsg As String = ""
            OnMemberAutoUpgrade(m_OrdHeaderFormula.MemberRecord, sAutoUgradeMsg)

            ' Messages go only to members that are not FIT, and only when the checkbox is on and
            ' the message supplier is enabled.
            If Me.chkAutoSendMsg.Checked AndAlso Not m_MemberRecord.IsFIT() AndAlso g_App.MsgSupplier.MsgEnabled Then
                pSendMemberMsg()
            End If

            '打印小票
            PrintReportAuto()

            ' On single-PC versions, or when the place parameter says so, the order is frozen. The
            ' member and its data record are reloaded so the control shows post-payment values,
            ' and the screen stays frozen until a new empty order is created.
            If (g_App.VersionInfo.IsSinglePCVersion) OrElse g_App.CoreParameter.PlaceParams.结帐后是否设置为停用状态 = lbeYesNo.Yes Then
                m_OrdHeaderFormula.MemberRecord.GetDetail()
                m_OrdHeaderFormula.MemberRecord.MemberDataRecord.GetDetail()

                CtlMemberInfo1.SetValuesToControl(m_OrdHeaderFormula.MemberRecord)
                pEnableControls(False)
                m_IsStoppedState = True
            Else
                CreateEmptySalesOrder(0)
            End If
        End If


    End Sub

    ''' <summary>
    ''' The sender is created on first use; the message describes the current order for the current
    ''' member.
    ''' </summary>
    Private Sub pSendMemberMsg()
        If m_MsgSender Is Nothing Then
            m_MsgSender = New VIPCardLibrary.Sys.Msg.CMsgSender(g_App)
        End If
        m_MsgSender.SendMemberConsumeMsg(C_FuncKeySameAs, m_MemberRecord.MemberID, m_OrdHeaderFormula.SalesOrderHeaderRecord)
    End Sub
    ''' <summary>
    ''' Print is set opposite to the other controls: it is enabled when they are disabled and
    ''' disabled when CreateEmptySalesOrder lifts the frozen state.
    ''' </summary>
    Private Sub pEnableControls(ByVal bEnabled As Boolean)
        '结帐后停用
        Me.grdDetail.Enabled = bEnabled
        txtProductCode.Enabled = bEnabled
        btnCheckOut.Enabled = bEnabled

        Me.btnPrint.Enabled = Not bEnabled

    End Sub

    ''' <summary>
    ''' A new empty consumption order for the member (0: walk-in customer): the member read, the
    ''' order record and its formula made, the grid emptied, the stopped state left.
    ''' </summary>
    Private Sub CreateEmptySalesOrder(ByVal nMemberID As Integer)
        ' The grid is cleared before the new order exists, so stale rows cannot be mixed into it.
        grdDetail.Clear()
        If m_IsStoppedState Then
            pEnableControls(True)
            m_IsStoppedState = False
        End If
        m_MemberRecord = gGetMemberRecord(m_MemberTbl, nMemberID)

        ' The header table is built once; each order is a new added record set as its current
        ' record.
        If m_SalesOrderHeaderTbl Is Nothing Then
            m_SalesOrderHeaderTbl = New CSalesOrderHeaderTbl(g_App, lbeSalesOrderType.Consume)
        End If
        m_CurSalesOrderHRecord = CType(m_SalesOrderHeaderTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsAdded), CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
        m_SalesOrderHeaderTbl.CurRecord = m_CurSalesOrderHRecord
        m_CurSalesOrderHRecord.ShopID = g_App.OpShopID
        m_CurSalesOrderHRecord.MemberID = m_MemberRecord.MemberID
        m_CurSalesOrderHRecord.MemberSex = CType(m_MemberRecord.IntValue("Sex"), lbeSex)
        ' A new header formula replaces the old one, dropping every previous line formula along
        ' with it.
        m_OrdHeaderFormula = New CSalesOrderHeaderFormula(m_CurSalesOrderHRecord, m_MemberRecord)

        With m_CurSalesOrderHRecord.OrderDetailTbl
            .Rows.Clear()
            ' FillGrid with no data lays out the detail columns on an empty grid.
            ' OnAfterFilledGrid must run after it, because it adds columns next to the ones
            ' created here.
            .FillGrid(grdDetail, CType(Nothing, DataTable))
        End With
        OnAfterFilledGrid()
        CtlMemberInfo1.SetValuesToControl(m_MemberRecord)
        ' Sends zero totals to the displays for the empty order.
        OnCalcTotal()
    End Sub


    '更新订单数据
    Private Sub OnUpdateOrderData()
        m_SalesOrderHeaderTbl.CurRecord = m_CurSalesOrderHRecord
        m_CurSalesOrderHRecord.MemberID = Me.m_OrdHeaderFormula.MemberRecord.MemberID

        m_SalesOrderHeaderTbl.OrderDetailTbl.Rows.Clear()

        Dim oDetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord
        Dim oLvRow As beldeLio.lbnCommon.ExportedRow
        For i As Integer = 0 To grdDetail.Rows.UBound

            oLvRow = grdDetail.Rows.Item(i)
            oDetailRecord = oLvRow.Tag
            oDetailRecord.GetValuesFromGridRow(oLvRow, False)
            oDetailRecord.LineNumber = i + 1

            m_SalesOrderHeaderTbl.OrderDetailTbl.Rows.AddObject(oDetailRecord, -1)
        Next

        ' When editing the total amount is allowed, the amounts typed in the boxes replace the
        ' calculated order total and score.
        If g_App.CoreParameter.ConsumeParams.是否允许修改总金额 = lbeYesNo.Yes Then
            m_CurSalesOrderHRecord.TotalAmountDiscount = txtTotalAmountDiscount.EditorNumericValue
            m_CurSalesOrderHRecord.StoredScoreQty = txtTotalScoreQty.EditorNumericValue
        End If
    End Sub

    Private Sub grdDetail_CellButtonClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grdDetail.CellButtonClick
        Select Case grdDetail.Columns(e.ColumnIndex).Name
            ' The worker search is created once; its choice arrives in
            ' grdDetail_InsightExecUserFunc.
            Case "FindWorkerBtn"
                If m_frmSalesWorkerSearch Is Nothing Then
                    m_frmSalesWorkerSearch = New frmSalesWorkerSearch(1, lbeWorkerEnquiryType.SalesWorker)
                End If
                grdDetail.ShowInsightWindow(m_frmSalesWorkerSearch, False)
            ' Deletion removes the product's line formula, its detail record and the grid row,
            ' then recalculates the totals.
            Case "DeleteBtn"
                If grdDetail.RowIsValid(e.RowIndex) Then
                    Dim oLvRow As beldeLio.lbnCommon.ExportedRow

                    oLvRow = grdDetail.Rows.Item(e.RowIndex)
                    Dim oOrderDetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord = oLvRow.Tag

                    m_OrdHeaderFormula.Remove(oOrderDetailRecord.ProductID)

                    m_SalesOrderHeaderTbl.OrderDetailTbl.Rows.Remove(oOrderDetailRecord)
                    grdDetail.Rows.Remove(e.RowIndex)

                    OnCalcTotal()
                End If

        End Select
    End Sub

    '默认执行类别的编辑
    Private Sub grdDetail_InsightExecUserFunc(ByVal sender As Object, ByVal e As Object) Handles grdDetail.InsightExecUserFunc
        Dim oLvRow As beldeLio.lbnCommon.ExportedRow = grdDetail.CurrentCell.Row
        Dim nCurrentWorkerID As Integer = mdlFuncs.TxtToNum(oLvRow.Item("SalesWorkerID").Value)
        If nCurrentWorkerID = CInt(sender) Then Exit Sub

        grdDetail.BeginUpdate()
        oLvRow.Item("SalesWorkerID").Value = CInt(sender)

        Dim oOrderDetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord = oLvRow.Tag
        oOrderDetailRecord.GetValuesFromGridRow(oLvRow, False)

        m_OrdDetailFormula = m_OrdHeaderFormula.ItemByProduct(oOrderDetailRecord.ProductID)
        m_OrdDetailFormula.LoadCalcParameters()
        m_OrdDetailFormula.CalculateFts()
        oOrderDetailRecord.SetValuesToGridRow(oLvRow)

        m_OrdHeaderFormula.CalculateFts()

        grdDetail.EndUpdate(True)
        OnCalcTotal()
    End Sub

    ''' <summary>
    ''' After any cell in a valid row is validated, the row's quantity is re-read from the grid and
    ''' applied, which recalculates the line.
    ''' </summary>
    Private Sub grdDetail_CellValidated(ByVal sender As Object, ByVal e As CellEventArgs) Handles grdDetail.CellValidated
        If grdDetail.RowIsValid(e.RowIndex) Then
            Dim oLvRow As beldeLio.lbnCommon.ExportedRow = grdDetail.Rows.Item(e.RowIndex)
            OnModifyRowQty(oLvRow, mdlFuncs.TxtToNum(oLvRow.Item("QtyOrdered").Value))
        End If
    End Sub

    Private Sub txtProductCode_TextBoxValidated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProductCode.TextBoxValidated

    End Sub

    ''' <summary>
    ''' Shows readable text for coded values. System fill items for the column name are tried first,
    ''' then the detail field's combo box items. Nothing is mapped until the first order has created
    ''' the header table.
    ''' </summary>
    Private Sub grdDetail_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grdDetail.CellFormatting
        If m_SalesOrderHeaderTbl IsNot Nothing Then
            Dim oEditor As lbDataAccessHelper.lbnDataAccess.TIntKeyValueList = g_App.GetSysFillItems(e.Cell.Column.Name)

            If oEditor IsNot Nothing Then
                e.Value = oEditor.GetValue(e.Value)
            Else
                Dim oField As lbDataAccessHelper.lbnDataAccess.TField = Nothing

                If m_SalesOrderHeaderTbl.OrderDetailTbl.Fields.TryGetValue(e.Cell.Column.Name, oField) Then
                    If oField.HasComboBoxFillItems Then
                        e.Value = oField.ComboBoxFillItems.GetValue(e.Value)
                    End If
                End If
            End If
        End If

    End Sub




    ''' <summary>
    ''' Adds one unit of the product through the same merge path as a scan.
    ''' </summary>
    Public Function AddProduct(ByVal nProductID As Integer) As Boolean Implements IProductGet.AddProduct
        OnAddProduct(nProductID, 1)
    End Function

    ''' <summary>
    ''' Each ID is added in turn, so repeated IDs in the array merge into one line.
    ''' </summary>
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
    ''' This form always reports single selection to product search windows.
    ''' </summary>
    Public Function IsMultiSelected() As Boolean Implements IProductGet.IsMultiSelected
        Return False
    End Function

    ''' <summary>
    ''' Returns False without trying an upgrade when there is no member or the member is FIT.
    ''' Otherwise the cached upgrade rules are passed to CMemberUpgradeOp, and its result is
    ''' returned with any message in rtMsg.
    ''' </summary>
    Private Function OnMemberAutoUpgrade(ByVal oMemberRecord As CMemberTbl.CMemberRecord, ByRef rtMsg As String) As Boolean
        If oMemberRecord Is Nothing Then Return False
        If oMemberRecord.IsFIT Then
            Return False
        End If

        If m_MemberUpgradeTbl Is Nothing Then
            m_MemberUpgradeTbl = New CMemberUpgradeTbl(g_App)
            m_MemberUpgradeTbl.LoadFromTable()
        End If

        Dim oAgent As New Arithmetic.CMemberUpgradeOp(g_App)
        Return oAgent.AutoUpgrade(m_MemberUpgradeTbl, oMemberRecord, rtMsg)

    End Function

End Class
