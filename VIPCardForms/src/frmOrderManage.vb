' Lists sales orders in a paged grid on a dockable form. The list can be filtered through a
' left-hand tree of order types or by a member read from a card. From the grid the user can
' reprint a ticket, open an order's details or undo an order. On load the form fills the toolbar,
' builds the tree, configures the grid and attaches handlers once; closing detaches them and
' disposes the menu manager. The page navigator drives OnFillGrid, which refills the grid through
' the undo enquiry and appends a right-frozen Undo button column. Printing, viewing and undoing
' each rebuild an order header record from the chosen grid row first.
Imports lbn = lbDataAccessHelper.lbnDataAccess

Partial Public Class frmOrderManage
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent
    Implements INetGridEnquiry
    Implements IEnquiryForm

    ''' <summary>
    ''' Toolbar key: OnMyFormLoad passes it to gFillCtlToolBar to decide which function buttons the
    ''' toolbar shows.
    ''' </summary>
    Public Const C_FuncKey = "smOrderManage"
    Private Const C_SearchKey = "pdSearch"
    Private m_SalesOrderHeaderTbl As VIPCardLibrary.Sales.Order.CSalesOrderHeaderTbl
    Private m_SalesUndoEnquiry As VIPCardLibrary.Sales.Order.CSalesUndoEnquiry
    Private m_MenuManager As lbDataAccessHelper.lbnMenu.CMenuManager
    ''' <summary>
    ''' Guard that makes handler wiring idempotent: OnSafeAddHandlers attaches only while it is
    ''' False, and OnSafeRemoveHandlers detaches only while it is True, so handlers are never added
    ''' twice or removed when absent.
    ''' </summary>
    Private m_bAddHandler As Boolean = False
    Private m_BeginUpdating As Boolean = False
    ''' <summary>
    ''' Manages the left order-type tree that LoadTreeViews builds; selecting a node in tvLeft
    ''' triggers a category search.
    ''' </summary>
    Private WithEvents m_CategTreeViewMgr As lbDataAccessHelper.lbnDragTree.TreeViewManager
    '自定义表情单据类型的值，为了避免与零售单冲突
    Private Const C_TopShopStoreOrderType As Byte = 255

#Region "Begin CFuncGrid_Base Members implements...."
    Public Function GetNetGrid() As Object Implements INetGridEnquiry.GetNetGrid
        Return grd
    End Function
    ''' <summary>
    ''' Turns stored integer codes into display text. A system-wide fill list keyed by the column
    ''' name takes priority; otherwise the header table's field for that column supplies its combo
    ''' box items. For example, a cell holding 3 in a column with a fill list shows that list's text
    ''' for key 3. Before the header table exists, cells keep their raw values.
    ''' </summary>
    Public Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Implements INetGridEnquiry.OnGrd_CellFormatting
        If m_SalesOrderHeaderTbl Is Nothing Then Return
        Dim strFillKeyName As String = e.Cell.Column.Name
        Dim FillItems As lbn.TIntKeyValueList = g_App.GetSysFillItems(strFillKeyName)
        If Not FillItems Is Nothing Then
            e.Value = FillItems.GetValue(CInt(e.Value))
        Else
            ' check field filled from Table 
            Dim Fld As lbn.TField = Nothing
            If m_SalesOrderHeaderTbl.Fields.TryGetValue(e.Cell.Column.Name, Fld) AndAlso Fld.HasComboBoxFillItems() Then
                e.Value = Fld.ComboBoxFillItems.GetValue(CInt(e.Value))
            End If
        End If
    End Sub
    Public Function CurrentTable() As lbn.TTableBase Implements INetGridEnquiry.CurrentTable
        Return m_SalesOrderHeaderTbl
    End Function
    ''' <summary>
    ''' Opens the column setup dialog modally for this form and its header table; the toolbar's
    ''' ListSetup function also routes here.
    ''' </summary>
    Public Sub OnGridControlBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Implements INetGridEnquiry.OnGridControlBtn_Click
        Dim frm As frmGrid_Control = New frmGrid_Control(Me, Me.CurrentTable)
        frm.ShowDialog()
    End Sub
#End Region
#Region "Begin IEnquiryForm Members implements...."
    ''' <summary>
    ''' Fills only the requested row range through the enquiry, without the clearing, row restore
    ''' and Undo column that OnFillGrid adds.
    ''' </summary>
    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements IEnquiryForm.ReFillGrid
        m_SalesUndoEnquiry.FillGrid(grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)
    End Sub
    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements IEnquiryForm.OnFillGrid
        Dim Col As beldeLio.lbnCommon.ExportedColumn
        Dim curRowIndex As Integer

        With grd
            ' Picks the row to reselect after refilling. A current index of 0 or less counts as no
            ' selection, so the value saved globally under the form name plus ".NetGrid" is used
            ' instead. IIf evaluates both branches before choosing.
            curRowIndex = IIf(grd.CurrentRowIndex <= 0, g_App.AppService.GlobalValue(Me.Name & ".NetGrid"), grd.CurrentRowIndex)
            ' BeginUpdate is paired with EndUpdate(True) at the end, so the clear, fill and column
            ' changes repaint once.
            .BeginUpdate()
            .Clear()
            CGridFormat.SetGridReadOnly(grd)

            m_SalesUndoEnquiry.FillGrid(grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)

            ' The button column is added after every fill because Clear removes it. Its name
            ' "Undo" is matched as "undo" in grd_CellButtonClick, so renaming it breaks undo.
            Col = .Columns.Add("Undo", "撤单", .Columns.DefaultColumnWidth / 2)
            Col.ColumnType = beldeLio.Enums.NetGridColumnType.Button
            Col.ButtonText = "撤单"
            ' Pins the Undo column on the right edge while other columns scroll.
            .Columns.RightFrozenCount = 1

            ' The remembered row may not exist in the new page, so it is only restored when still
            ' valid.
            If .RowIsValid(curRowIndex) Then
                .CurrentRowIndex = curRowIndex
            End If
            '-- Row|【撤 消】
            '-------------------------
            '1  |[Btn]撤消
            .ExpandLastColumnWidth = True
            .EndUpdate(True)
        End With
    End Sub
#End Region
#Region " Form Event Handlers "
    ''' <summary>
    ''' Called from OnMyFormLoad after the menu manager is created, so its menu click handler is
    ''' wired too.
    ''' </summary>
    Public Sub OnSafeAddHandlers() Implements IEnquiryForm.OnSafeAddHandlers
        If Not m_bAddHandler Then
            AddHandler grd.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
            AddHandler grd.CellFormatting, AddressOf Me.OnGrd_CellFormatting
            If Not m_MenuManager Is Nothing Then
                AddHandler m_MenuManager.MenuItemClick, AddressOf Me.OnMenuManager_MenuItemClick
            End If

            Me.m_bAddHandler = True
        End If
    End Sub
    ''' <summary>
    ''' Besides detaching grid handlers, this disposes the menu manager and clears it. A later
    ''' OnSafeAddHandlers therefore hooks no menu events unless OnMyFormLoad creates a new manager.
    ''' </summary>
    Public Sub OnSafeRemoveHandlers() Implements IEnquiryForm.OnSafeRemoveHandlers
        If m_bAddHandler Then
            RemoveHandler grd.CellDoubleClick, AddressOf Me.OnGrd_CellDoubleClick
            RemoveHandler grd.CellFormatting, AddressOf Me.OnGrd_CellFormatting
        End If
        If Not m_MenuManager Is Nothing AndAlso m_bAddHandler Then
            RemoveHandler m_MenuManager.MenuItemClick, AddressOf Me.OnMenuManager_MenuItemClick
            m_MenuManager.Dispose()
            m_MenuManager = Nothing
        End If
        Me.m_bAddHandler = False
    End Sub
    Public Sub OnCreateMenus() Implements IEnquiryForm.OnCreateMenus
    End Sub
    Public Sub OnMenuManager_MenuItemClick(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnMenu.CMenuItemArgs) Implements IEnquiryForm.OnMenuManager_MenuItemClick
    End Sub
    Public Sub OnMyFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Implements IEnquiryForm.OnMyFormClosed
        Me.OnSafeRemoveHandlers()
    End Sub
    ''' <summary>
    ''' The order matters: the menu manager must exist before OnSafeAddHandlers so its MenuItemClick
    ''' gets attached, and InitNetGrid runs after the grid ID is set.
    ''' </summary>
    Public Sub OnMyFormLoad() Implements IEnquiryForm.OnMyFormLoad

        TCommonOperation.gFillCtlToolBar(C_FuncKey, CtlToolBar1, True)

        LoadTreeViews()

        grd.GridID = "smOrderManageList"
        grd.RowHeaders.Visible = False

        m_MenuManager = New VIPCardLibrary.TVIPMenuManager(g_App)
        OnSafeAddHandlers()
        CGridFormat.InitNetGrid(grd)

        OnCreateMenus()

    End Sub
    ''' <summary>
    ''' Load runs inside a DB task. If any step fails, the form's controls are disabled and the
    ''' error is shown; EndTask in Finally closes the task on both paths.
    ''' </summary>
    Private Sub frmOrderManage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        g_App.DB.BeginTask()
        Try
            OnMyFormLoad()
        Catch ex As Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try

    End Sub
    Private Sub frmOrderManage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        OnMyFormClosed(sender, e)
    End Sub

    Private Sub CtlToolBar1_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtlToolBar1.EnabledChanged

    End Sub

    ''' <summary>
    ''' Dispatches by case-insensitive substring match on the function key. Checks run in order and
    ''' only the first matching branch runs; keys matching none are ignored.
    ''' </summary>
    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnUserRight.CFuncExecArgs) Handles CtlToolBar1.ExecuteFunc
        Dim frm As frmProduct = Nothing
        Dim strFunc As String = e.Func.KeyValue

        If InStr(strFunc, "smomReadCard", CompareMethod.Text) > 0 Then
            '读卡．
            pGetCard()

        ElseIf InStr(strFunc, "ListSetup", CompareMethod.Text) > 0 Then
            '列表设置．
            OnGridControlBtn_Click(sender, Nothing)

        ElseIf InStr(strFunc, "smomPrintOrder", CompareMethod.Text) > 0 Then
            '打印单据．
            pPrintOrder(True)

        ElseIf InStr(strFunc, "smomPrintPreview", CompareMethod.Text) > 0 Then
            '打印单据预览．
            pPrintOrder(False)

        End If
    End Sub
    ''' <summary>
    ''' Returns True only when the member dialog returns OK and the member search completes; a
    ''' cancelled dialog or a search error returns False, and the error is shown.
    ''' </summary>
    Private Function pGetCard() As Boolean
        Dim fGetMembr As New frmGetMemberRecord
        Dim MemberID As Integer

        If fGetMembr.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                MemberID = fGetMembr.MemberRecord.MemberID
                Me.SearchByMemberID(MemberID)
                Return True
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, g_App.MsgBoxTitle)
                Return False
            End Try
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Reprints the current row's order. With bAutoPrint True it prints directly; otherwise it
    ''' shows the print dialog.
    ''' </summary>
    Private Sub pPrintOrder(ByVal bAutoPrint As Boolean)
        Dim OrderRow As beldeLio.lbnCommon.ExportedRow
        Dim oPrint As VIPCardForms.Printing.Operations.CSmallTicketPrintBase
        Dim OrderRec As VIPCardLibrary.Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
        Dim PrintForm As frmCommonPrint
        Dim ex As Exception

        Try
            '判断条件
            If grd.Rows.Count <= 0 OrElse Not grd.RowIsValid(grd.CurrentRowIndex) Then Exit Sub

            OrderRec = m_SalesOrderHeaderTbl.NewRecord(lbn.lbeRecordState.rsModified)
            ' The new record becomes the table's current header record before its detail lines are
            ' loaded from the table.
            m_SalesOrderHeaderTbl.CurOrderHeaderRecord = OrderRec

            OrderRow = grd.Rows(grd.CurrentRowIndex)
            OrderRec.GetValuesFromGridRow(OrderRow, True)
            OrderRec.OrderDetailTbl.LoadFromTable()

            oPrint = Nothing
            ' The printer class follows the stored order type. A sales order with OrderType2 above
            ' 0 uses the quick-consume ticket, while one with 0 or less uses the normal one.
            ' Initial stock and stock update share one layout, as do stored value and stored
            ' points.
            Select Case OrderRec.StoredOrderType
                Case VIPCardLibrary.Enums.lbeSalesOrderType.[smSalesOrder]

                    If OrderRec.OrderType2 > 0 Then
                        oPrint = New VIPCardForms.Printing.Operations.CQuickConsumePrint(OrderRec)
                    Else
                        oPrint = New VIPCardForms.Printing.Operations.CNormalConsumePrint(OrderRec)
                    End If
                Case VIPCardLibrary.Enums.lbeSalesOrderType.simInitStock, VIPCardLibrary.Enums.lbeSalesOrderType.smStockUpdate
                    oPrint = New VIPCardForms.Printing.Operations.CStoreCountPrint(OrderRec)

                Case VIPCardLibrary.Enums.lbeSalesOrderType.smCountConsume
                    oPrint = New VIPCardForms.Printing.Operations.CCountConsumePrint(OrderRec)
                Case VIPCardLibrary.Enums.lbeSalesOrderType.smMemberStoredValue, VIPCardLibrary.Enums.lbeSalesOrderType.smMemberStorePoint
                    oPrint = New VIPCardForms.Printing.Operations.CStoreValuePrint(OrderRec)
                Case VIPCardLibrary.Enums.lbeSalesOrderType.smInvestment
                    oPrint = New VIPCardForms.Printing.Operations.CMemberInvestPrint(OrderRec)
                Case VIPCardLibrary.Enums.lbeSalesOrderType.smClosingInvestment
                    oPrint = New VIPCardForms.Printing.Operations.CMemberInvestClosingPrint(OrderRec)
                Case VIPCardLibrary.Enums.lbeSalesOrderType.smSoldCard
                    oPrint = New VIPCardForms.Printing.Operations.CSalesCardPrint(OrderRec)
                Case Else
                    ' For unlisted types, oPrint stays Nothing, so the message is all the user
                    ' gets and nothing prints.
                    MsgBox("此类单据，暂未有重打小票功能！", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, g_App.MsgBoxTitle)
            End Select

            If Not oPrint Is Nothing Then
                PrintForm = New frmCommonPrint(oPrint)
                ' Using disposes the print form after either printing path.
                Using PrintForm
                    If bAutoPrint Then
                        PrintForm.PrintReportAuto()
                    Else
                        PrintForm.ShowDialog()
                    End If
                End Using
            End If

        Catch ex
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, g_App.MsgBoxTitle)
        End Try
    End Sub
    ''' <summary>
    ''' Tells the navigator how many rows fit on one grid page, so its page ranges match the grid.
    ''' </summary>
    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        e.GridRowsPerPage = grd.RowsCountPerPage
    End Sub
    ''' <summary>
    ''' Each page change rebuilds the grid for the navigator's start and end row numbers.
    ''' </summary>
    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        Me.OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub

#End Region
#Region " NetGrid Events "
    Private Sub grd_AfterRowEnter(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.RowAfterArgs) Handles grd.AfterRowEnter

    End Sub
    ''' <summary>
    ''' Double-clicking a check box column header toggles every row from the first row's state. If
    ''' row 0 is checked, all rows become unchecked; otherwise all become checked. An empty grid is
    ''' left as is.
    ''' </summary>
    Private Sub grd_ColumnHeaderDblClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.ColumnAfterArgs) Handles grd.ColumnHeaderDblClick
        If grd.Columns(e.ColumnIndex).ColumnType = beldeLio.Enums.NetGridColumnType.CheckBox Then
            If grd.Rows.Count > 0 Then
                Dim cbCheckable As Boolean = grd.Rows(0)(e.ColumnIndex).Value
                CGridFormat.CheckColumn(grd, e.ColumnIndex <> 0, Not cbCheckable)
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Rebuilds the order-type tree. "全部" is added without a type value. Each other node gets a
    ''' Byte type value and the parent key "0". The investment node is added only when the registry
    ''' enables member investment. LoadTree runs last, after all nodes are queued.
    ''' </summary>
    Private Sub LoadTreeViews()
        m_CategTreeViewMgr = New lbDataAccessHelper.lbnDragTree.TreeViewManager(Me.tvLeft)

        m_CategTreeViewMgr.ImageList = g_App.IconManager.MenuItemIcons.GetImageList(VIPCardIcons.lbeMenuImgList.NormalTreeView)

        m_CategTreeViewMgr.AddNode(New lbDataAccessHelper.lbnDragTree.TreeViewMgrDefaultNode("全部"))
        '如果在一级单据类型里去掉，最后一个参数改为1就可以还原了
        m_CategTreeViewMgr.AddNode(New lbDataAccessHelper.lbnDragTree.TreeViewMgrDefaultNode("销售单", CByte(1), "0"))
        m_CategTreeViewMgr.AddNode(New lbDataAccessHelper.lbnDragTree.TreeViewMgrDefaultNode("会员储值积分", CByte(3), "0"))
        m_CategTreeViewMgr.AddNode(New lbDataAccessHelper.lbnDragTree.TreeViewMgrDefaultNode("会员充次", CByte(2), "0"))
        m_CategTreeViewMgr.AddNode(New lbDataAccessHelper.lbnDragTree.TreeViewMgrDefaultNode("开卡收费单", CByte(10), "0"))
        m_CategTreeViewMgr.AddNode(New lbDataAccessHelper.lbnDragTree.TreeViewMgrDefaultNode("积分兑换", CByte(59), "0"))
        m_CategTreeViewMgr.AddNode(New lbDataAccessHelper.lbnDragTree.TreeViewMgrDefaultNode("储值换现金", CByte(58), "0"))
        If g_App.RegistryInfo.EnableMemberInvest Then
            m_CategTreeViewMgr.AddNode(New lbDataAccessHelper.lbnDragTree.TreeViewMgrDefaultNode("理财投资", CByte(14), "0"))
        End If
        m_CategTreeViewMgr.AddNode(New lbDataAccessHelper.lbnDragTree.TreeViewMgrDefaultNode("店面储值积分短信", CByte(16), "0"))

        m_CategTreeViewMgr.AddNode(New lbDataAccessHelper.lbnDragTree.TreeViewMgrDefaultNode("运营商充储积分短信", C_TopShopStoreOrderType, "0"))

        m_CategTreeViewMgr.LoadTree(False, True)
    End Sub

    ''' <summary>
    ''' Single-click on a header applies the same toggle rule as the double-click handler.
    ''' </summary>
    Private Sub grd_ColumnHeaderClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.ColumnAfterArgs) Handles grd.ColumnHeaderClick
        If grd.Columns(e.ColumnIndex).ColumnType = beldeLio.Enums.NetGridColumnType.CheckBox Then
            If grd.Rows.Count > 0 Then
                Dim cbCheckable As Boolean = grd.Rows(0)(e.ColumnIndex).Value
                CGridFormat.CheckColumn(grd, e.ColumnIndex <> 0, Not cbCheckable)
            End If
        End If
    End Sub

    Private Sub CtlToolBar1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtlToolBar1.Load

    End Sub


    ''' <summary>
    ''' The node's Name is converted to a number and passed as the category ID for the search. The
    ''' label then shows the node's display text.
    ''' </summary>
    Private Sub tvLeft_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvLeft.AfterSelect
        If Not e.Node Is Nothing Then
            Dim strCateg As String = e.Node.Name
            Me.SearchByCategoryID(CInt(TxtToNum(strCateg)))
            Me.lblCurItem.Text = e.Node.Text
        End If
    End Sub
    Private m_OldSelectedID As Integer = 0
    ''' <summary>
    ''' Rebuilds a header record from the double-clicked row and opens the order detail form modally
    ''' in ViewAll mode. Invalid rows, such as header positions, are ignored.
    ''' </summary>
    Public Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Implements INetGridEnquiry.OnGrd_CellDoubleClick
        If Not grd.RowIsValid(e.RowIndex) Then
            Return
        End If

        Dim GridRow As beldeLio.lbnCommon.ExportedRow = grd.Rows(e.RowIndex)
        Dim SalesOrderRec As VIPCardLibrary.Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
        SalesOrderRec = m_SalesOrderHeaderTbl.NewRecord(lbn.lbeRecordState.rsModified)
        SalesOrderRec.GetValuesFromGridRow(GridRow, True)

        Dim formOrder As frmNormalOrderDetail
        formOrder = New frmNormalOrderDetail(SalesOrderRec, frmNormalOrderDetail.enmViewMode.ViewAll)
        formOrder.ShowDialog()
    End Sub
    ''' <summary>
    ''' Handles the Undo button. The authorization check runs before the column name is read, so any
    ''' button cell shows the disabled message while undo is off. Undo continues only when the
    ''' record reports CanDelete; otherwise the DB's pending error message is shown.
    ''' </summary>
    Private Sub grd_CellButtonClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grd.CellButtonClick
        Dim GridRow As beldeLio.lbnCommon.ExportedRow
        Dim strColName As String
        Dim SalesOrderRec As VIPCardLibrary.Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
        Dim ex As Exception
        If Not grd.RowIsValid(e.RowIndex) Then
            Return
        End If
        If g_App.CoreParameter.AuthorizeParams.单据撤消 = VIPCardLibrary.Enums.lbeYesNo.No Then
            MsgBox("单据撤消功能没有开启，请联系管理员开启此功能！", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, g_App.MsgBoxTitle)
            Exit Sub
        End If

        GridRow = grd.Rows(e.RowIndex)
        strColName = LCase(grd.Columns(e.ColumnIndex).Name)
        If strColName = "undo" Then
            SalesOrderRec = Nothing
            Try
                SalesOrderRec = m_SalesOrderHeaderTbl.NewRecord(lbn.lbeRecordState.rsModified)
                SalesOrderRec.GetValuesFromGridRow(GridRow, True)
                If Not SalesOrderRec.CanDelete Then
                    SalesOrderRec.DB.DisplayErrorMsgIfExist()
                    Return
                End If
            Catch ex
                MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, g_App.MsgBoxTitle)
                Return
            End Try

            ' The user must confirm with the order number. The undoer is built from the order
            ' record, and the row leaves the grid only when RunUndoer returns True, so a failed
            ' undo keeps the row visible.
            If MsgBox("确实要撤消单据】" & GridRow("OrderNumber").Text & "】吗？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, g_App.MsgBoxTitle) = MsgBoxResult.Yes Then
                Dim SalesOrderUndoer As VIPCardLibrary.Formulas.Undo.CUndoSalesOrderBase
                SalesOrderUndoer = VIPCardLibrary.Formulas.Undo.CUndoCreator.gCreateUndoer(SalesOrderRec)
                If VIPCardLibrary.Formulas.Undo.CUndoCreator.RunUndoer(SalesOrderUndoer) Then
                    grd.Rows.Remove(e.RowIndex)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' This form exposes no active or source navigation enquiry; both getters return Nothing.
    ''' </summary>
    Public Function GetActiveEnquiry() As lbn.IEnquiryNavigate Implements INetGridEnquiry.GetActiveEnquiry
        Return Nothing
    End Function

    Public Function GetSourceEnquiry() As lbn.IEnquiryNavigate Implements INetGridEnquiry.GetSourceEnquiry
        Return Nothing
    End Function

    Private Sub grd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grd.Load

    End Sub
End Class
