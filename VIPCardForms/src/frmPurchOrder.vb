' A Windows form for entering one purchase order for a vendor. Its constructor sets whether
' quantities must be positive (eInStockBoom) or negative. Products come from the category tree,
' the product-code box and search window, or the IProductGet methods, and all of them go through
' OnAddProduct. OnAddProduct ties each grid row to a detail record through the row's Tag. Grid
' edits flow back into those records via CellValidated and OnModifyRowQty, and OnCalcTotal
' refreshes the header totals. btnOK_Click submits the header, details and an optional payment in
' one database transaction. It then closes the form, starts a new order, or locks the controls in
' a stopped state that the next added product clears.
Imports VIPCardLibrary
Imports VIPCardLibrary.HumanResources
Imports VIPCardLibrary.Purchase
Imports VIPCardLibrary.Products
Imports VIPCardLibrary.Enums
Imports lbeEditStatus = lbDataAccessHelper.lbnDataAccess.lbeEditStatus
Imports lbeRecordState = lbDataAccessHelper.lbnDataAccess.lbeRecordState
Imports beldeLio.Enums
Imports beldeLio
Imports VIPCardHardwareLib
Imports VIPCardIcons

Imports System.ComponentModel
Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDragTree


''' <summary>
''' 采 购 单
''' </summary>
''' <remarks></remarks>
Public Class frmPurchOrder
	Implements IProductGet

    Private m_PurchOrderHeaderTbl As CPurchOrderHeaderTbl = Nothing

    Private m_GridRow As lbnCommon.ExportedRow
    Private m_CurAction As lbeEditStatus

    ''' <summary>
    ''' The order currently being edited. CreateEmptySalesOrder replaces it on every reset, and
    ''' OnCalcTotal and btnOK_Click read totals and bound values from it.
    ''' </summary>
    Private m_PurchOrderHeaderRecord As CPurchOrderHeaderTbl.CPurchOrderHeaderRecord
    Private m_ProductTbl As CProductTbl
    Private m_ProductEnquiry As CProductEnquiry
    Private m_WorkerTbl As CWorkerTbl
    Private m_VendorTbl As CVendorTbl = Nothing
    ''' <summary>
    ''' eInStockBoom requires quantities above zero. Every other type requires quantities below
    ''' zero, as enforced in CellValidating and by the sign flip in OnAddProduct.
    ''' </summary>
    Private m_PurchOrderType As lbePurchOrderType = lbePurchOrderType.eInStockBoom
    ''' <summary>
    ''' Set after a save when the user continues and the stopped mode applies, with the controls
    ''' disabled. CreateEmptySalesOrder clears it and re-enables the controls, and OnAddProduct and
    ''' the tree double-click call it first.
    ''' </summary>
    Private m_IsStoppedState As Boolean = False

    ''' <summary>
    ''' Builds the tables the form works with and installs a fresh added header record as the
    ''' table's current record. On repeated calls the vendor table is created only if it does not
    ''' already exist.
    ''' </summary>
    Private Sub CreateMusts()
        m_PurchOrderHeaderTbl = New CPurchOrderHeaderTbl(g_App, True)
        m_ProductTbl = New CProductTbl(g_App, lbeProductType.eProduct, False)
        m_ProductEnquiry = New CProductEnquiry(m_ProductTbl)

        m_PurchOrderHeaderRecord = m_PurchOrderHeaderTbl.NewRecord(lbeRecordState.rsAdded)
        m_PurchOrderHeaderTbl.CurRecord = m_PurchOrderHeaderRecord

        m_WorkerTbl = New CWorkerTbl(g_App, False, g_App.CurrentUser, True)

        If m_VendorTbl Is Nothing Then
            m_VendorTbl = New CVendorTbl(g_App, lbeVendorType.eBarGoodsVendor, True)
        End If
    End Sub

    ''' <summary>
    ''' Only the order type and browse status are set here. Table creation and grid setup wait for
    ''' OnMyLoad, after the designer controls exist.
    ''' </summary>
    Public Sub New(ByVal ePurchOrderType As lbePurchOrderType)
        MyBase.New()

        m_PurchOrderType = ePurchOrderType
        m_CurAction = lbeEditStatus.esBrowse

        m_GridRow = Nothing

        '此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

   
    Private Sub frmPurchOrder_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
        End If
    End Sub


    Private Sub frmPurchOrder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Setup runs through OnMyLoad, which is passed as a delegate to the shared load helper.
        TCommonOperation.gCallMyFormLoadFunc(Me, AddressOf OnMyLoad)
    End Sub


    ''' <summary>
    ''' CreateMusts must run first because the field binding, vendor record and header record below
    ''' depend on the tables it creates. CreateEmptySalesOrder at the end replaces the header record
    ''' and refills the grid for a blank order.
    ''' </summary>
    Private Sub OnMyLoad()
        Me.CreateMusts()

        Me.KeyPreview = True

        If m_PurchOrderHeaderTbl Is Nothing Then
            m_PurchOrderHeaderTbl = New CPurchOrderHeaderTbl(g_App, True)
        End If

        ' Binding each header field to its text box is what lets SetValuesToControls fill the
        ' boxes and lets GetValuesFromControls in btnOK_Click read them back into the record.
        With m_PurchOrderHeaderTbl.Fields
            .Item("OrderDate").AttachControl(Me.txtOrderDate)
            .Item("ShopID").AttachControl(Me.txtShopID)
            .Item("VendorID").AttachControl(Me.txtVendorID)
            .Item("WorkerID").AttachControl(Me.txtWorkerID)
            .Item("OrderNote").AttachControl(Me.txtOrderNote)
            .Item("OrderNumber").AttachControl(Me.txtOrderNumber)
        End With

        Dim oVendorRecord As CVendorTbl.CVendorRecord

        ' A new vendor record's values are pushed into the bound controls before any order is
        ' entered.
        oVendorRecord = m_VendorTbl.NewRecord(lbeRecordState.rsModified)
        oVendorRecord.SetValuesToControls()

        txtWorkerID.EditorValue = ""

        CGridFormat.InitNetGrid(grdDetail)
        grdDetail.ReadOnly = False

        ' This first fill is formatted below. CreateEmptySalesOrder later refills the grid and
        ' reapplies the layout through OnAfterFilledGrid.
        m_PurchOrderHeaderTbl.PurchOrderDetailTbl.FillGrid(grdDetail, False)

        With grdDetail
            .BeginUpdate()
            .AllowUserToAddRows = False
            Dim oColumn As beldeLio.lbnCommon.ExportedColumn

            oColumn = .Columns.Item("ProductID")
            oColumn = .Columns.Item("ProductCode")
            oColumn.Text = "产品代码"
            ' Widths follow DefaultColumnWidth. With a default of 90, ProductCode gets 60,
            ' ProductName gets 135 and the delete button column below gets 45.
            oColumn.Width = .Columns.DefaultColumnWidth * 2 / 3

            oColumn = .Columns.Item("ProductName")
            oColumn.ReadOnly = True
            oColumn.Text = "产品名称"
            oColumn.Width = .Columns.DefaultColumnWidth * 1.5

            oColumn = .Columns.Item("LineTotal")
            oColumn.ReadOnly = True

            ' Inserting at LineTotal's index places the delete button just before the line total.
            oColumn = .Columns.Insert("DeleteBtn", oColumn.Index)
            oColumn.Text = "删除"
            oColumn.ColumnType = NetGridColumnType.Button
            oColumn.Width = .Columns.DefaultColumnWidth / 2
            oColumn.ReadOnly = True

            Dim il As ImageList
            il = TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)
            oColumn.ButtonImage = il.Images(TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Delete))
            il = Nothing

            .SelectionManager.SelectionMode = NetGridSelectionMode.FullRowSelect

            .EditMode = NetGridEditMode.AutoEdit

            .EndUpdate(True)
        End With

        m_PurchOrderHeaderTbl.AdjustTabIndex(0)


        m_PurchOrderHeaderRecord.SetValuesToControls()
        LoadTreeViews()

        CreateEmptySalesOrder()
    End Sub

    Private Sub grdSelected_CellButtonClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs)
        Dim grdTemp As NetGrid = grdDetail
        Dim isNotEmptyString As Boolean

        ' On the last row, removal happens only when a row exists above it and that row has no
        ' product code. Other rows are removed when valid.
        If grdTemp.Rows.UBound = e.RowIndex Then
            If e.RowIndex - 1 >= 0 Then
                isNotEmptyString = Len(grdTemp.Rows.Item(e.RowIndex - 1)("ProductCode").Text) > 0
                If isNotEmptyString Then
                    Exit Sub
                End If

                grdTemp.Rows.Remove(e.RowIndex)

                pCalcOrderTotalDue()
            Else
                Exit Sub
            End If
        Else
            If grdTemp.RowIsValid(e.RowIndex) Then
                grdTemp.Rows.Remove(e.RowIndex)
                Me.pCalcOrderTotalDue()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs after any cell passes validation, including UnitPrice. It reads QtyOrdered from the row
    ''' and hands it to OnModifyRowQty, which first pulls the whole row into the detail record, so
    ''' the record and totals follow every grid edit.
    ''' </summary>
    Private Sub grdDetail_CellValidated(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.CellEventArgs) Handles grdDetail.CellValidated
        Dim oRow As lbnCommon.ExportedRow
        Dim nOrdered As Single
        If grdDetail.RowIsValid(e.RowIndex) Then
            oRow = grdDetail.Rows.Item(e.RowIndex)
            nOrdered = TxtToNum(CStr(oRow.Item("QtyOrdered").Value))

            OnModifyRowQty(oRow, nOrdered)
        End If
    End Sub

    ''' <summary>
    ''' LineTotal is UnitPrice times QtyOrdered, read as text. For example, 12.5 and 4 give 50. The
    ''' order total is then re-summed from the grid.
    ''' </summary>
    Private Sub CalcGridRow(ByVal nRowIndex As Integer)
        Dim oRow As lbnCommon.ExportedRow


        oRow = grdDetail.Rows.Item(nRowIndex)

        oRow.Item("LineTotal").Value = TxtToNum(CStr(oRow.Item("UnitPrice").Value)) * TxtToNum(CStr(oRow.Item("QtyOrdered").Value))
        pCalcOrderTotalDue()
    End Sub

    ''' <summary>
    ''' Blanks every cell but keeps the row. pCalcOrderTotalDue skips rows without a product code,
    ''' so the cleared row drops out of the total.
    ''' </summary>
    Private Sub ClearGridRow(ByVal nRowIndex As Integer)
        Dim oRow As lbnCommon.ExportedRow
        Dim nColIndex As Integer

        oRow = grdDetail.Rows.Item(nRowIndex)

        For nColIndex = 0 To grdDetail.Columns.UBound
            oRow.Item(nColIndex).Value = ""
        Next
        pCalcOrderTotalDue()
    End Sub

    ''' <summary>
    ''' Checks only the ProductCode and QtyOrdered columns; every other column passes unchanged.
    ''' Setting e.Cancel rejects the edit, and the NewValue assigned alongside it replaces what was
    ''' typed.
    ''' </summary>
    Private Sub grdSelected_CellValidating(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.ValidatingCellEventArgs) Handles grdDetail.CellValidating

        Dim grdTemp As beldeLio.NetGrid = grdDetail
        Dim sColumnName As String
        Dim sProductCode As String
        Dim oProductRecord As CProductTbl.CProductRecord
        Dim nRowIndex As Integer
        Dim oRow As beldeLio.lbnCommon.ExportedRow
        Dim nQty As Single

        sColumnName = e.ColumnName
        Select Case sColumnName
            Case "ProductCode"
                sProductCode = CStr(CType(e, beldeLio.lbnCommon.ValidatingEventArgs).NewValue)
                oProductRecord = m_ProductTbl.NewRecord(lbeRecordState.rsModified)
                oProductRecord.ProductCode = sProductCode
                ' The typed code is looked up. A known code fills the row, an unknown non-empty
                ' code is rejected, and an empty code clears the row.
                If oProductRecord.GetDetailExtend(sProductCode) Then

                    nRowIndex = grdTemp.Find("ProductCode", sProductCode)
                    ' Find returns -1 when the code is absent. A match on the row being edited is
                    ' allowed, so re-entering the same code is not treated as a duplicate. The
                    ' message shows the 1-based row, so index 2 is reported as row 3.
                    If (nRowIndex > -1) AndAlso nRowIndex <> e.RowIndex Then
                        e.Cancel = True
                        CType(e, beldeLio.lbnCommon.ValidatingEventArgs).NewValue = ""
                        ClearGridRow(e.RowIndex)

                        MsgBox("商品编号已经存在了,在第" & nRowIndex + 1 & "行", vbCritical)
                        Exit Sub
                    End If

                    oRow = grdTemp.Rows(e.RowIndex)

                    oRow.Item("ProductID").Value = oProductRecord.ProductID
                    oRow.Item("ProductName").Text = oProductRecord.ProductName

                    oRow.Item("UnitPrice").Value = oProductRecord.PurchasePrice
                    ' The default quantity is -1 only for eOutStockBoom and 1 otherwise.
                    ' CalcGridRow then sets the line total from the purchase price.
                    oRow.Item("QtyOrdered").Value = IIf(Me.m_PurchOrderType = lbePurchOrderType.eOutStockBoom, -1, 1)
                    CalcGridRow(e.RowIndex)
                    ' Appends a blank row when the last row already has a code or the edited row
                    ' is the last one, so an empty entry row stays at the bottom.
                    If Len(grdTemp.Rows.Item(grdTemp.Rows.UBound).Item("ProductCode").Text) > 0 OrElse e.RowIndex = grdTemp.Rows.UBound Then
                        grdTemp.Rows.Add("")
                    End If
                Else

                    ' An unknown code also empties ProductID so the row carries no stale product.
                    ' An empty code wipes the whole row instead.
                    If Len(sProductCode) > 0 Then
                        e.Cancel = True
                        CType(e, beldeLio.lbnCommon.ValidatingEventArgs).NewValue = ""
                        grdTemp.Rows.Item(e.RowIndex).Item("ProductID").Value = ""
                        MsgBox("产品编号：" & sProductCode & " 不存在！", vbCritical)
                    Else
                        ClearGridRow(e.RowIndex)
                    End If
                End If

            ' A wrong-signed quantity is replaced rather than just rejected. Entering 0 in an
            ' eInStockBoom order becomes 1, and entering 3 in any other type becomes -1.
            Case "QtyOrdered"
                nQty = TxtToNum(CStr(CType(e, beldeLio.lbnCommon.ValidatingEventArgs).NewValue))

                If Me.m_PurchOrderType = lbePurchOrderType.eInStockBoom Then
                    If nQty <= 0 Then
                        e.Cancel = True
                        CType(e, beldeLio.lbnCommon.ValidatingEventArgs).NewValue = "1"
                        MsgBox(" 进货数量必须>0！", vbCritical)
                    End If
                Else
                    If nQty >= 0 Then
                        e.Cancel = True
                        CType(e, beldeLio.lbnCommon.ValidatingEventArgs).NewValue = "-1"
                        MsgBox(" 退货数量必须<0！", vbCritical)
                    End If
                End If
        End Select
    End Sub

    Private Sub tvLeft_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles tvLeft.DoubleClick
        Dim oNodeX As TreeNode
        Dim nProductID As Integer

        ' Only nodes whose text contains both "(" and ")" are treated as products. The node's Name
        ' holds the product ID.
        oNodeX = tvLeft.SelectedNode
        If oNodeX Is Nothing Then
            Exit Sub
        Else
            If m_IsStoppedState Then
                Me.CreateEmptySalesOrder()
            End If

            nProductID = TxtToNum(oNodeX.Name)
            If (InStr(oNodeX.Text, "(", CompareMethod.Text) > 0) AndAlso (InStr(oNodeX.Text, ")", CompareMethod.Text) > 0) Then
                OnAddProduct(nProductID, 1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Locks or unlocks the editing controls and the OK button together. It is used to enter and
    ''' leave the stopped state.
    ''' </summary>
    Private Sub pEnableControls(ByVal bEnabled As Boolean)
        grdDetail.Enabled = bEnabled
        txtCurPayAmount.Enabled = bEnabled

        txtOrderDate.Enabled = bEnabled
        txtShopID.Enabled = bEnabled
        txtWorkerID.Enabled = bEnabled
        txtVendorID.Enabled = bEnabled
        btnOK.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' Resets the form to a blank order. The grid and payment box are cleared, the stopped state is
    ''' left, a new added header record becomes current with the operator's shop, the detail rows
    ''' are emptied, the grid is refilled from an empty table and re-laid out, and the totals are
    ''' recalculated.
    ''' </summary>
    Private Sub CreateEmptySalesOrder()
        Dim oPurchOrderDetailTbl As CPurchOrderDetailTbl

        grdDetail.Clear()
        txtCurPayAmount.EditorValue = ""

        If m_IsStoppedState Then
            Me.pEnableControls(True)
            m_IsStoppedState = False
        End If

        If m_PurchOrderHeaderTbl Is Nothing Then
            m_PurchOrderHeaderTbl = New CPurchOrderHeaderTbl(g_App, True)
        End If

        m_PurchOrderHeaderRecord = m_PurchOrderHeaderTbl.NewRecord(lbeRecordState.rsAdded)
        m_PurchOrderHeaderTbl.CurRecord = m_PurchOrderHeaderRecord
        With m_PurchOrderHeaderRecord
            .OrderType = lbePurchOrderType.eInStockBoom
            .ShopID = g_App.OpShopID

            ' Values are moved into the fields before they are shown, so the controls display the
            ' new record rather than the previous order.
            .SetValuesToFields()
            .SetValuesToControls()
        End With
        oPurchOrderDetailTbl = m_PurchOrderHeaderTbl.PurchOrderDetailTbl
        ' OnAddProduct appends detail records to this table and btnOK_Click submits all of them,
        ' so it must be emptied along with the grid.
        oPurchOrderDetailTbl.Rows.Clear()
        oPurchOrderDetailTbl.FillGrid(grdDetail, oPurchOrderDetailTbl.CreateDataTable)

        ' Adds back the code, name and delete columns and sets which columns are editable after
        ' the refill.
        OnAfterFilledGrid()

        oPurchOrderDetailTbl = Nothing
        OnCalcTotal()
    End Sub

    ''' <summary>
    ''' Returns the detail record that was added or updated, or Nothing when nProductID is below 1.
    ''' Every product source (tree, code box, search window, IProductGet) ends here with a quantity
    ''' of 1.
    ''' </summary>
    Private Function OnAddProduct(ByVal nProductID As Integer, ByVal nQty As Integer) As CPurchOrderDetailTbl.CPurchOrderDetailRecord
        Dim nRow As Integer
        Dim oPurchOrderDetailRecord As CPurchOrderDetailTbl.CPurchOrderDetailRecord
        Dim oRow As lbnCommon.ExportedRow
        Dim oProductRecord As CProductTbl.CProductRecord
        Dim grdTemp As NetGrid

        If nProductID < 1 Then Return Nothing
        ' In the stopped state left by a save, the product starts a fresh order, as a tree
        ' double-click does.
        If m_IsStoppedState Then Me.CreateEmptySalesOrder()
        ' The grid requires quantities below zero for every type but eInStockBoom.
        If Me.m_PurchOrderType <> lbePurchOrderType.eInStockBoom Then nQty = -nQty

        grdTemp = grdDetail

        ' A product already in the grid is found by ProductID, and its quantity grows instead of a
        ' second row being added. Adding the same product twice with nQty 1 gives QtyOrdered 2
        ' (-2 where the grid requires quantities below zero).
        nRow = grdTemp.Find("ProductID", CStr(nProductID))
        grdTemp.BeginUpdate()
        If nRow > -1 Then
            oRow = grdTemp.Rows(nRow)
            ' The row's Tag holds its detail record. Grid values are read into it first so that
            ' edits already typed into the row are kept before the quantity grows.
            oPurchOrderDetailRecord = oRow.Tag
            oPurchOrderDetailRecord.GetValuesFromGridRow(oRow, False)
            oPurchOrderDetailRecord.QtyOrdered = oPurchOrderDetailRecord.QtyOrdered + nQty
            oPurchOrderDetailRecord.CalculateFts()
        Else
            oRow = grdTemp.Rows.Add("")
            ' The new record is placed in the detail table before product data is copied in.
            ' btnOK_Click submits from that table, and the delete button removes from it.
            oPurchOrderDetailRecord = m_PurchOrderHeaderTbl.PurchOrderDetailTbl.NewRecord(lbeRecordState.rsAdded)
            oProductRecord = m_ProductTbl.NewRecord(lbeRecordState.rsModified)
            oProductRecord.ProductID = nProductID
            oProductRecord.GetDetail()

            oProductRecord.AdjustSpecialProductSalesPrice()

            m_PurchOrderHeaderTbl.PurchOrderDetailTbl.Rows.AddObject(oPurchOrderDetailRecord, -1)

            oPurchOrderDetailRecord.CopyDataFromProduct(oProductRecord)
            oPurchOrderDetailRecord.QtyOrdered = oPurchOrderDetailRecord.QtyOrdered + nQty
            oPurchOrderDetailRecord.CalculateFts()

            oRow.Tag = oPurchOrderDetailRecord
        End If
        ' Written back in both branches, so the row shows the updated quantity and amounts after
        ' CalculateFts runs.
        oPurchOrderDetailRecord.SetValuesToGridRow(oRow)

        If nRow < 0 Then
            ' Only a newly added row can widen the product codes, so existing rows skip the
            ' resize.
            grdDetail.AutoResizeColumn("ProductCode")
        End If

        grdTemp.EndUpdate(True)

        OnCalcTotal()

        Return oPurchOrderDetailRecord
    End Function

    ''' <summary>
    ''' Lays out the grid after a fill. ProductCode is kept before ProductID and ProductName right
    ''' after the code, a delete button column is appended, and only QtyOrdered and UnitPrice are
    ''' left editable, shown in the grid's back color.
    ''' </summary>
    Private Sub OnAfterFilledGrid()
        Dim oColumn As beldeLio.lbnCommon.ExportedColumn
        Dim grdX As NetGrid = grdDetail

        With grdX
            .BeginUpdate()

            Dim oProductIDColumn As beldeLio.lbnCommon.ExportedColumn
            oProductIDColumn = .Columns.Item("ProductID")

            If .Columns.Contains("ProductCode") Then
                oColumn = .Columns.Item("ProductCode")
            Else
                oColumn = .Columns.Insert("ProductCode", oProductIDColumn.Index)
            End If

            oColumn.Text = " 产品代码"
            grdX.AutoResizeColumn(oColumn.Index)

            If .Columns.Contains("ProductName") Then
                oColumn = .Columns.Item("ProductName")
            Else
                oColumn = .Columns.Insert("ProductName", oColumn.Index + 1)
            End If

            oColumn.Text = "产品名称"
            oColumn.Width = .Columns.DefaultColumnWidth * 1.5
            .ColumnHeaders(oColumn.Index).HorizontalAlignment = beldeLio.Enums.HorizontalAlignment.Left

            ' Clicks on this column are handled by grdDetail_CellButtonClick, which finds it by
            ' the name "DeleteBtn".
            oColumn = .Columns.Add("DeleteBtn", "删除", 80)
            oColumn.ColumnType = NetGridColumnType.Button

            Dim il As ImageList
            il = TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)
            oColumn.ButtonImage = il.Images(TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Delete))
            il = Nothing

            .AllowUserToAddRows = False

            .ReadOnly = False

            Dim i As Integer
            For i = 0 To grdX.Columns.UBound

                oColumn = grdX.Columns(i)
                Select Case oColumn.Name
                    Case "QtyOrdered", "UnitPrice"
                        oColumn.ReadOnly = False
                        oColumn.FillColor = grdX.BackColor
                    Case Else
                        oColumn.ReadOnly = True
                End Select
            Next

            .AllowUserToResizeColumns = False
            .ExpandLastSecondColumnWidth = True

            .EndUpdate(True)
        End With
    End Sub


   
    ''' <summary>
    ''' The row's Tag must hold its detail record. The row is read into the record, the quantity is
    ''' replaced, CalculateFts recomputes, the record is written back, and the header totals are
    ''' refreshed.
    ''' </summary>
    Private Sub OnModifyRowQty(ByVal oRow As lbnCommon.ExportedRow, ByVal nNewQty As Single)

        Dim oPurchOrderDetailRecord As CPurchOrderDetailTbl.CPurchOrderDetailRecord
        Dim grdX As NetGrid = grdDetail

        oPurchOrderDetailRecord = oRow.Tag

        grdX.BeginUpdate()

        oPurchOrderDetailRecord.GetValuesFromGridRow(oRow, False)
        oPurchOrderDetailRecord.QtyOrdered = nNewQty
        oPurchOrderDetailRecord.CalculateFts()

        oPurchOrderDetailRecord.SetValuesToGridRow(oRow)

        grdX.EndUpdate(True)

        OnCalcTotal()

    End Sub

    ''' <summary>
    ''' Totals come from the header record's CalcTotal, not from the grid text. The quantity box
    ''' shows TotalQtyOrdered, and the due box shows SubTotal formatted by FormatNumber2.
    ''' </summary>
    Private Sub OnCalcTotal()
        m_PurchOrderHeaderRecord.CalcTotal()

        txtTotalQty.EditorValue = m_PurchOrderHeaderRecord.TotalQtyOrdered

        txtTotalDue.EditorValue = CFormat.FormatNumber2(m_PurchOrderHeaderRecord.SubTotal)

    End Sub

    Private Sub pUpdateVendor(ByVal oVendorRecord As CVendorTbl.CVendorRecord)
        If Not oVendorRecord Is Nothing Then
            oVendorRecord.SetValuesToControls()
            txtVendorID.Text = oVendorRecord.VendorName
        Else
            Dim oNewVendorRecord As CVendorTbl.CVendorRecord = m_VendorTbl.NewRecord(lbeRecordState.rsModified)
            oNewVendorRecord.SetValuesToControls()
            txtVendorID.Text = oNewVendorRecord.VendorName
        End If
    End Sub


    ''' <summary>
    ''' Sums the LineTotal text of rows that have a product code. Rows of 50 and 30 plus a blank
    ''' entry row give 80, formatted by FormatNumber2 into the due box.
    ''' </summary>
    Private Sub pCalcOrderTotalDue()

        Dim dOrderTotalDue As Double = 0
        Dim i As Integer
        Dim oRow As lbnCommon.ExportedRow

        For i = 0 To grdDetail.Rows.UBound
            oRow = grdDetail.Rows.Item(i)

            If Len(oRow.Item("ProductCode").Text) > 0 Then
                dOrderTotalDue = dOrderTotalDue + TxtToNum(oRow.Item("LineTotal").Text)
            End If
        Next

        dOrderTotalDue = dOrderTotalDue + 0 + 0

        txtTotalDue.EditorValue = CFormat.FormatNumber2(dOrderTotalDue)
    End Sub

    ''' <summary>
    ''' Saves the order. It requires a vendor and a buyer, at least one row with a product code, and
    ''' a payment no larger than the order's TotalDue. Lines are then numbered, and everything is
    ''' submitted in one transaction before the print and continue prompts.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim nRows As Integer
        Dim i As Integer
        Dim oDetailRecord As CPurchOrderDetailTbl.CPurchOrderDetailRecord
        Dim nCurPayment As Double

        If Len(txtVendorID.EditorValue) < 1 Then
            txtVendorID.Select()
            MsgBox("供应商不能为空！", vbCritical Or vbOKOnly)
            Exit Sub
        ElseIf Len(txtWorkerID.EditorValue) < 1 Then
            txtWorkerID.Select()
            MsgBox("采购员不能为空！", vbCritical Or vbOKOnly)
            Exit Sub
        End If

        nRows = 0
        For i = 0 To grdDetail.Rows.UBound
            ' Line numbers are a 1-based sequence over all grid rows, blank ones included. The
            ' count below only includes rows with a product code.
            grdDetail.Rows.Item(i)("PurchaseOrderLineID").Value = i + 1
            If Len(grdDetail.Rows.Item(i)("ProductCode").Text) > 0 Then
                nRows = nRows + 1
            End If
        Next

        If nRows < 1 Then
            MsgBox("至少要采购一种商品！", vbCritical Or vbOKOnly)
            grdDetail.Select()
            Exit Sub
        End If


        ' Each row's Tag detail record gets the same number the grid cell received above.
        For i = 0 To grdDetail.Rows.UBound
            oDetailRecord = grdDetail.Rows.Item(i).Tag
            oDetailRecord.PurchaseOrderLineID = i + 1
        Next

        nCurPayment = TxtToNum(CStr(txtCurPayAmount.EditorValue))

        With m_PurchOrderHeaderRecord
            ' Controls are read back before CalcTotal, so VendorID and the totals reflect what is
            ' on screen.
            .GetValuesFromControls()

            .CalcTotal()

            ' A blank or zero payment skips this check and the payment record. For example, a
            ' payment of 600 against a TotalDue of 500 is refused.
            If nCurPayment > 0 AndAlso nCurPayment > .TotalDue Then
                MsgBox("本次支付金额>采购单应付金额！", vbCritical, g_App.MsgBoxTitle)
                txtCurPayAmount.EditorSelect()
                Exit Sub
            End If
        End With


        Dim oVendorTbl As CVendorTbl
        Dim oVendorRecord As CVendorTbl.CVendorRecord
        ' The vendor is loaded fresh by the header's VendorID. It is used below to adjust the
        ' vendor's figures and to print the vendor's PayAmount.
        oVendorTbl = New CVendorTbl(g_App, lbeVendorType.eBarGoodsVendor, True)
        oVendorRecord = oVendorTbl.NewRecord(lbeRecordState.rsModified)
        oVendorRecord.VendorID = m_PurchOrderHeaderRecord.VendorID
        oVendorRecord.GetDetail()

        ' The batch gathers the header, every detail record from the detail table and, when a
        ' payment is entered, one cash payment record, and submits them together.
        Dim cb As TBatchSubmit
        cb = New TBatchSubmit(g_App)

        cb.Add(Me.m_PurchOrderHeaderRecord)

        cb.AddFrom(Me.m_PurchOrderHeaderRecord.PurchOrderDetailTbl)

        If nCurPayment > 0 Then
            Dim oPayoutRecord As CPurchPayTbl.CPurchPayRecord
            Dim oPayoutTbl As CPurchPayTbl

            oPayoutTbl = New CPurchPayTbl(g_App, False)
            oPayoutRecord = oPayoutTbl.NewRecord(lbeRecordState.rsAdded)
            With m_PurchOrderHeaderRecord
                oPayoutRecord.VendorID = .VendorID
                oPayoutRecord.WorkerID = .WorkerID
                oPayoutRecord.PayAmount = nCurPayment
                oPayoutRecord.PayNote = "下单支付"
                oPayoutRecord.PayType = lbePurchPayType.eCash
                oPayoutRecord.AdjustAmount = 0
                oPayoutRecord.AdjustNote = ""
            End With

            cb.Add(oPayoutRecord)

        End If

        ' Submission and both vendor updates happen inside one transaction. Any entry in DB.Errors
        ' rolls all of it back and shows the messages.
        Me.m_PurchOrderHeaderTbl.DB.BeginTransaction()

        cb.SubmitExtend(False)

        ' The vendor is first adjusted by the order's TotalDue and then by the negated payment.
        ' For example, a due of 500 with 200 paid gives a net change of 300.
        oVendorRecord.UpdateCoreData(m_PurchOrderHeaderRecord.TotalDue)
        oVendorRecord.UpdateCoreData(-nCurPayment)

        If m_PurchOrderHeaderTbl.DB.Errors.Count() > 0 Then
            Me.m_PurchOrderHeaderTbl.DB.RollbackTransaction()
            Me.m_PurchOrderHeaderTbl.DB.DisplayErrorMsgIfExist()
        Else
            Me.m_PurchOrderHeaderTbl.DB.CommitTransaction()

            ' Printing is offered only after the commit, so skipping or cancelling it leaves the
            ' saved order as it is.
            If MsgBox("要打印当前采购单吗？", vbYesNo Or vbQuestion, g_App.MsgBoxTitle) = vbYes Then
                Me.PrintCurOrder(m_PurchOrderHeaderRecord, oVendorRecord, nCurPayment)
            End If

            Me.m_PurchOrderHeaderRecord.SetModified()
            Me.m_PurchOrderHeaderTbl.DataChanged = True

            ' Answering No closes the form with DialogResult.OK. Answering Yes keeps the form open
            ' for another order.
            If MsgBox("是否继续新增采购单？", vbYesNo Or vbQuestion, g_App.MsgBoxTitle) = vbYes Then
                ' After a save, "continue" either locks the controls and enters the stopped state,
                ' or resets straight away. The stopped state is cleared by the next product added
                ' (tree, code box, 添加).
                If g_App.VersionInfo.IsSinglePCVersion OrElse g_App.CoreParameter.PlaceParams.结帐后是否设置为停用状态 = lbeYesNo.eYes Then
                    Me.pEnableControls(False)
                    m_IsStoppedState = True
                Else
                    CreateEmptySalesOrder()
                End If
            Else
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Offers two print choices. Cancelling the choice skips printing. Otherwise the report is
    ''' built from the header, the vendor's PayAmount and this payment, and shown in a preview
    ''' dialog.
    ''' </summary>
    Private Sub PrintCurOrder(ByVal oPurchOrderHeaderRecord As CPurchOrderHeaderTbl.CPurchOrderHeaderRecord, _
                              ByVal oVenderRecord As CVendorTbl.CVendorRecord, _
                              ByVal dCurPayment As Double)

        Dim sPrinterOption() As String
        Dim nPrintOptionIndex As Integer
        Dim frmOption As frmPrintOption
        Dim frmPreview As frmCommonPrint
        Dim pRpt As Printing.RptPurchOrder

        ReDim sPrinterOption(1)
        sPrinterOption(0) = "打印常规单据"
        sPrinterOption(1) = "打印小票"

        frmOption = New frmPrintOption(sPrinterOption)
        nPrintOptionIndex = 0
        If frmOption.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            nPrintOptionIndex = frmOption.SelectedRdoIndex
        Else
            Exit Sub
        End If

        pRpt = New Printing.RptPurchOrder(oPurchOrderHeaderRecord, oVenderRecord.PayAmount, dCurPayment)
        frmPreview = New frmCommonPrint(pRpt)
        frmPreview.ShowDialog()
    End Sub

    ''' <summary>
    ''' Closes with DialogResult.Cancel. Nothing is submitted from here.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private WithEvents m_CategTreeViewMgr As TreeViewManager

    ''' <summary>
    ''' A new TreeViewManager is attached to tvLeft. The shared loader then fills the product
    ''' category tree that tvLeft_DoubleClick reads product IDs from.
    ''' </summary>
    Private Sub LoadTreeViews()
        Dim oParam As CLoadProductTreeViewArgs
        m_CategTreeViewMgr = New TreeViewManager(tvLeft)

        oParam = New CLoadProductTreeViewArgs(tvLeft, _
                                                m_CategTreeViewMgr, lbeLoadProductOption.AllWithGoodsMarkCountNominal, True)
        TCommonOperation.gLoadProductTreeView(oParam)

    End Sub

    Private WithEvents m_ProductSearch As frmProductSearch
    ''' <summary>
    ''' The search window passes the chosen product ID in e. The code box is filled with its code
    ''' and Key before the product is added with quantity 1.
    ''' </summary>
    Private Sub m_ProductSearch_ExecUserFunc(ByVal sender As Object, ByVal e As Object) Handles m_ProductSearch.ExecUserFunc
        Dim nProductID As Integer

        nProductID = CInt(e)
        Dim oProductRecord As CProductTbl.CProductRecord = m_ProductTbl.NewRecord(lbeRecordState.rsModified)
        oProductRecord.ProductID = nProductID
        oProductRecord.GetDetail()
        Me.txtProductCode.Text = oProductRecord.ProductCode
        txtProductCode.Key = nProductID
        OnAddProduct(nProductID, 1)
    End Sub

    ''' <summary>
    ''' Enter first resolves the typed code into txtProductCode.Key and then adds the product. The
    ''' text is selected afterwards so the next code can be typed over it.
    ''' </summary>
    Private Sub txtProductCode_TextBoxKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProductCode.TextBoxKeyDown
        If e.KeyCode = Keys.Enter Then
            txtProductCode_TextBoxValidated(sender, e)

            btnAddProduct_Click(sender, Nothing)

            txtProductCode.SelectAll()
        End If

    End Sub

    ''' <summary>
    ''' Adds the product whose ID is stored in Key. OnAddProduct ignores IDs below 1.
    ''' </summary>
    Private Sub btnAddProduct_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddProduct.Click
        If Len(txtProductCode.Text) > 0 Then
            OnAddProduct(CInt(txtProductCode.Key), 1)
        End If
    End Sub

    ''' <summary>
    ''' The search window is created on first use and reused afterwards.
    ''' </summary>
    Private Sub txtProductCode_btnSearchClickButton() Handles txtProductCode.btnSearchClickButton
        If m_ProductSearch Is Nothing Then
            m_ProductSearch = New frmProductSearch(Me, lbeProductViewMode.eOutDesignSelectionOnly)
        End If

        Me.txtProductCode.ShowInsightWindow(m_ProductSearch)

    End Sub

    ''' <summary>
    ''' The lookup fills Key with the product ID and Text with the stored code. After it, Key and
    ''' Text are taken from the record whether or not the code was found.
    ''' </summary>
    Private Sub txtProductCode_TextBoxValidated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProductCode.TextBoxValidated
        Dim sProductCode As String
        Dim oProductRecord As CProductTbl.CProductRecord

        sProductCode = Me.txtProductCode.Text
        If Len(txtProductCode.Text) < 1 Then
            Exit Sub
        End If

        oProductRecord = m_ProductTbl.NewRecord(lbeRecordState.rsModified)
        If Not oProductRecord.GetDetailExtend(sProductCode) Then
            MsgBox("产品代码不存在!", vbCritical, g_App.MsgBoxTitle)
        End If

        Me.txtProductCode.Key = oProductRecord.ProductID
        txtProductCode.Text = oProductRecord.ProductCode
        txtProductCode.TextBoxSelect()


    End Sub

    ''' <summary>
    ''' Deleting a row removes its detail record from the detail table as well as the grid row, so
    ''' the removed line is not submitted by btnOK_Click. The totals are then recalculated.
    ''' </summary>
    Private Sub grdDetail_CellButtonClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grdDetail.CellButtonClick
        Dim grdTmp As NetGrid = grdDetail
        Dim sColumnName As String
        Dim oDetailRecord As CPurchOrderDetailTbl.CPurchOrderDetailRecord
        Dim oRow As lbnCommon.ExportedRow

        sColumnName = grdTmp.Columns.Item(e.ColumnIndex).Name

        If sColumnName = "DeleteBtn" Then
            If grdTmp.RowIsValid(e.RowIndex) Then
                oRow = grdTmp.Rows(e.RowIndex)
                oDetailRecord = oRow.Tag
                m_PurchOrderHeaderRecord.PurchOrderDetailTbl.Rows.Remove(oDetailRecord)

                grdTmp.Rows.Remove(e.RowIndex)
                Me.OnCalcTotal()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The payment box may be left blank, and btnOK_Click then reads it as no payment. Any other
    ''' entry must be numeric or focus stays in the box.
    ''' </summary>
    Private Sub txtCurPayAmount_EditorValidating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCurPayAmount.EditorValidating
        If Len(txtCurPayAmount.EditorValue) > 0 Then
            If Not IsNumeric(txtCurPayAmount.EditorValue) Then
                e.Cancel = True
                MsgBox("必须输入数字！", vbCritical Or vbOKOnly, g_App.MsgBoxTitle)
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds one unit of the product through OnAddProduct, the same path the tree and code box use.
    ''' </summary>
    Public Function AddProduct(ByVal nProductID As Integer) As Boolean Implements IProductGet.AddProduct
        OnAddProduct(nProductID, 1)
    End Function

    ''' <summary>
    ''' Each ID is added in turn. An ID that appears twice raises that row's quantity instead of
    ''' adding a second row.
    ''' </summary>
    Public Function AddProducts(ByVal arrProductID() As Integer) As Boolean Implements IProductGet.AddProducts
        Dim i As Integer

        For i = 0 To arrProductID.GetUpperBound(0)
            AddProduct(arrProductID(i))
        Next

    End Function

    ''' <summary>
    ''' Returns the form itself as the IProductGet caller.
    ''' </summary>
    Public ReadOnly Property Caller() As Object Implements IProductGet.Caller
        Get
            Return Me
        End Get
    End Property

    Public Function IsMultiSelected() As Boolean Implements IProductGet.IsMultiSelected
        Return False    '单选
    End Function

    

    Private Sub grdDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdDetail.Load

    End Sub

    Private Sub grdDetail_CellKeyDown(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionKeyEventArgs) Handles grdDetail.CellKeyDown

    End Sub

    Private Sub tvLeft_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvLeft.AfterSelect

    End Sub

    Private Sub txtProductCode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProductCode.Load

    End Sub
End Class
