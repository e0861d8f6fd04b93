' Builds a stock transfer between two shops (调拨) and saves it as a pair of purchase orders. Header
' fields are bound to text boxes, and detail lines live in a grid whose rows each carry a detail
' record in Tag. Products reach the grid from the category tree, the product code box and its
' search popup, or the IProductGet members, and all of these go through OnAddProduct. Quantity
' edits go through OnModifyRowQty, and OnCalcTotal writes the totals into the grid footers. On OK
' the form validates, rebuilds the detail table from the grid, and builds a mirrored incoming
' order with negated quantities. Both orders are then saved in one transaction and linked through
' RefOrderNumber.
Option Explicit On

Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUtilities
Imports lbDataAccessHelper.mdlGeneral
Imports beldeLio
Imports beldeLio.lbnCommon
Imports beldeLio.Enums
Imports VIPCardLibrary
Imports VIPCardLibrary.Common
Imports VIPCardLibrary.mdlFuncs
Imports VIPCardLibrary.ProductFormats
Imports VIPCardLibrary.Products
Imports VIPCardLibrary.Purchase
Imports VIPCardLibrary.HumanResources
Imports lbDataAccessHelper.lbnDragTree
Imports VIPCardForms.Printing
Imports lbBasicFunctions_V1
Imports lbBasicFunctions_V1.CommonFuncs
Imports VipCardIcons
Imports VIPCardLibrary.Enums

Public Class frmPurchAdjustOrder
    Inherits System.Windows.Forms.Form
    Implements IProductGet

    ''' <summary>
    ''' Header table that owns PurchOrderDetailTbl, the detail table the grid rows are kept in line
    ''' with. InitMe and CreateEmptySalesOrder recreate it if it is Nothing.
    ''' </summary>
    Private m_PurchOrderHeaderTbl As CPurchOrderHeaderTbl
    Private m_GridRow As ExportedRow
    Private m_CurAction As lbeEditStatus
    ''' <summary>
    ''' Current outgoing header record. CreateEmptySalesOrder replaces it with a fresh added record,
    ''' so any reference taken before a reset points at the old order.
    ''' </summary>
    Private m_PurchOrderHeaderRecord As CPurchOrderHeaderTbl.CPurchOrderHeaderRecord

    Private m_ProductTbl As CProductTbl
    Private m_ProductEnquiry As CProductEnquiry
    Private WithEvents m_CategTreeViewMgr As lbDataAccessHelper.lbnDragTree.TreeViewManager
    Private m_WorkerTbl As CWorkerTbl

    Private m_VendorTbl As CVendorTbl

    ''' <summary>
    ''' Type passed to the constructor. It is read only when a product code is typed into the grid,
    ''' to choose the sign of the default quantity.
    ''' </summary>
    Private m_PurchOrderType As lbePurchOrderType = Nothing
    ''' <summary>
    ''' When True the inputs are disabled. A tree double-click then first starts a fresh empty
    ''' order, which re-enables them and clears the flag.
    ''' </summary>
    Private m_IsStoppedState As Boolean = False
    ''' <summary>
    ''' CreateMusts runs before InitializeComponent, so the tables and an added header record
    ''' already exist when Load calls InitMe.
    ''' </summary>
    Public Sub New(ByVal ePurchOrderType As lbePurchOrderType)

        m_PurchOrderHeaderTbl = Nothing
        m_VendorTbl = Nothing
        m_PurchOrderType = ePurchOrderType

        m_CurAction = lbeEditStatus.esNew
        m_GridRow = Nothing
        ' 此调用是 Windows 窗体设计器所必需的。
        CreateMusts()
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub
    ''' <summary>
    ''' The product table holds only tangible products. The new header record is made CurRecord so
    ''' that field bindings target it. The vendor table is built only if still Nothing; the
    ''' constructor clears it just before this call.
    ''' </summary>
    Private Sub CreateMusts()
        m_PurchOrderHeaderTbl = New CPurchOrderHeaderTbl(g_App, True)
        m_ProductTbl = New CProductTbl(g_App, lbeProductType.TangiblePrds, False)
        m_ProductEnquiry = New CProductEnquiry(m_ProductTbl)

        m_PurchOrderHeaderRecord = DirectCast(m_PurchOrderHeaderTbl.NewRecord(lbeRecordState.rsAdded), CPurchOrderHeaderTbl.CPurchOrderHeaderRecord)
        m_PurchOrderHeaderTbl.CurRecord = m_PurchOrderHeaderRecord

        m_WorkerTbl = New CWorkerTbl(g_App, False, g_App.CurrentUser, True)


        If m_VendorTbl Is Nothing Then
            m_VendorTbl = New CVendorTbl(g_App, lbeVendorType.Supplier, True)
        End If
    End Sub

    Private Sub frmPurchAdjustOrder_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then

        End If
    End Sub

    Private Sub frmPurchAdjustOrder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitMe()
    End Sub

    ''' <summary>
    ''' KeyPreview lets the form see keys before the focused control. Header fields are attached to
    ''' their text boxes, the grid is configured, and the tree is loaded. Everything then ends in an
    ''' empty order.
    ''' </summary>
    Private Sub InitMe()
        Me.KeyPreview = True
        If m_PurchOrderHeaderTbl Is Nothing Then
            m_PurchOrderHeaderTbl = New CPurchOrderHeaderTbl(g_App, True)
        End If
        With m_PurchOrderHeaderTbl.Fields
            .Item("OrderDate").AttachControl(txtOrderDate)
            txtOrderDate.LabelText = "调拨日期："
            .Item("WorkerID").AttachControl(txtWorkerID)
            .Item("OrderNumber").AttachControl(txtOrderNumber)
            .Item("AdjustOutShopID").AttachControl(txtAdjustOutShopID)
            .Item("AdjustInShopID").AttachControl(txtAdjustInShopID)
            .Item("OrderNote").AttachControl(txtOrderNote)
        End With

        Dim oVendorRecord As CVendorTbl.CVendorRecord
        oVendorRecord = DirectCast(m_VendorTbl.NewRecord(lbeRecordState.rsModified), CVendorTbl.CVendorRecord)
        oVendorRecord.SetValuesToControls()


        ' Starts with no worker, so the empty-worker check in btnOK forces the user to choose one.
        txtWorkerID.EditorValue = ""

        CGridFormat.InitNetGrid(grdDetail)
        grdDetail.ReadOnly = False
        ' Filling from the still-empty detail table creates the grid columns that are configured
        ' below.
        m_PurchOrderHeaderTbl.PurchOrderDetailTbl.FillGrid(grdDetail, False)
        With grdDetail
            .BeginUpdate()
            .AllowUserToAddRows = False
            Dim oCol As ExportedColumn
            oCol = .Columns.Item("ProductID")
            oCol = .Columns.Item("ProductCode")
            With oCol
                .Text = "产品代码"
                ' Two thirds of the default width: a default of 90 gives CInt(60). ProductName
                ' below gets 1.5 times, which is 135.
                .Width = CInt(grdDetail.Columns.DefaultColumnWidth * 2 / 3)
            End With
            oCol = .Columns.Item("ProductName")
            With oCol
                .ReadOnly = True
                .Text = "产品名称"
                .Width = CInt(grdDetail.Columns.DefaultColumnWidth * 1.5)
            End With
            oCol = .Columns.Item("LineTotal")
            oCol.ReadOnly = True
            ' The delete button column is inserted at LineTotal's current index.
            oCol = .Columns.Insert("DeleteBtn", oCol.Index)
            With oCol
                .Text = "删除"
                .ColumnType = NetGridColumnType.Button
                .Width = CInt(grdDetail.Columns.DefaultColumnWidth / 2)
                .ReadOnly = True
                Dim oImgList As ImageList = gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)
                .ButtonImage = oImgList.Images.Item(gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Delete))
                oImgList = Nothing
            End With


            .SelectionManager.SelectionMode = NetGridSelectionMode.FullRowSelect
            .EditMode = NetGridEditMode.EditOnKeyDownOrDblClick
            .ColumnFooters.Visible = True

            .EndUpdate(True)
        End With
        m_PurchOrderHeaderTbl.AdjustTabIndex(0)
        m_PurchOrderHeaderRecord.SetValuesToControls()

        LoadTreeViews()

        ' Resets to an empty order. That refills the grid and reapplies the column setup through
        ' OnAfterFilledGrid.
        CreateEmptySalesOrder()

    End Sub

    ''' <summary>
    ''' On the last row, a removal happens only if the row above has no product code; if the last
    ''' row is row 0, nothing happens. Any other valid row is removed. Each removal then recomputes
    ''' the footer subtotal.
    ''' </summary>
    Private Sub grdSelected_CellButtonClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs)
        With grdDetail
            If .Rows.UBound = e.RowIndex Then
                If e.RowIndex - 1 >= 0 Then
                    If Len(.Rows.Item(e.RowIndex - 1).Item("ProductCode").Text) > 0 Then
                        Exit Sub
                    End If
                    .Rows.Remove(e.RowIndex)
                    pCalcOrderTotalDue()
                Else
                    Exit Sub
                End If
            Else
                If .RowIsValid(e.RowIndex) Then
                    .Rows.Remove(e.RowIndex)
                    pCalcOrderTotalDue()
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Runs after any cell validates, not just the quantity column. It re-reads QtyOrdered and
    ''' pushes it through OnModifyRowQty, so the Tag record, the row and the footers stay in step.
    ''' </summary>
    Private Sub grdDetail_CellValidated(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.CellEventArgs) Handles grdDetail.CellValidated
        If grdDetail.RowIsValid(e.RowIndex) Then
            Dim oRow As ExportedRow = grdDetail.Rows.Item(e.RowIndex)
            Dim nNewQty As Single = CSng(TxtToNum(CStr(oRow.Item("QtyOrdered").Value)))
            OnModifyRowQty(oRow, nNewQty)
        End If
    End Sub

    ''' <summary>
    ''' LineTotal = UnitPrice × QtyOrdered; a price of 12.5 and a quantity of 3 give 37.5. The
    ''' footer subtotal is then recomputed from the grid.
    ''' </summary>
    Private Sub CalcGridRow(ByVal nRowIndex As Integer)
        Dim oRow As ExportedRow = grdDetail.Rows.Item(nRowIndex)
        oRow.Item("LineTotal").Value = TxtToNum(CStr(oRow.Item("UnitPrice").Value)) * _
            TxtToNum(CStr(oRow.Item("QtyOrdered").Value))
        oRow = Nothing
        pCalcOrderTotalDue()
    End Sub

    ''' <summary>
    ''' Blanks every cell, including ProductID. pCalcOrderTotalDue skips rows without a ProductCode,
    ''' so the cleared row then drops out of the subtotal.
    ''' </summary>
    Private Sub ClearGridRow(ByVal nRowIndex As Integer)
        With grdDetail.Rows.Item(nRowIndex)
            For nCol As Integer = 0 To grdDetail.Columns.UBound
                .Item(nCol).Value = ""
            Next
            pCalcOrderTotalDue()
        End With
    End Sub
    ''' <summary>
    ''' For ProductCode, the code is looked up with GetDetailExtend. A known code that already sits
    ''' on another row is refused and the row is cleared. A new known code fills the row. An unknown
    ''' non-empty code is refused, and an empty code clears the row. For QtyOrdered, values of zero
    ''' or less are refused.
    ''' </summary>
    Private Sub grdSelected_CellValidating(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.ValidatingCellEventArgs) Handles grdDetail.CellValidating
        With grdDetail
            Select Case e.ColumnName
                Case "ProductCode"
                    Dim sProductCode As String = CStr(DirectCast(e, lbnCommon.ValidatingEventArgs).NewValue)
                    Dim oProduct As CProductTbl.CProductRecord = _
                        CType(m_ProductTbl.NewRecord(lbeRecordState.rsModified), CProductTbl.CProductRecord)

                    oProduct.ProductCode = sProductCode
                    If oProduct.GetDetailExtend(sProductCode) = True Then
                        ' Find returns -1 when absent. A match on the same row means that row's
                        ' code is being re-entered, which is allowed.
                        Dim nRow As Integer = .Find("ProductCode", sProductCode)
                        If nRow > -1 AndAlso nRow <> e.RowIndex Then
                            e.Cancel = True
                            DirectCast(e, lbnCommon.ValidatingEventArgs).NewValue = ""
                            ClearGridRow(e.RowIndex)
                            MsgBox("商品编号已经存在了,在第" & CStr(nRow + 1) & "行", MsgBoxStyle.Critical)
                            Exit Sub
                        End If

                        With .Rows.Item(e.RowIndex)
                            .Item("ProductID").Value = oProduct.ProductID
                            .Item("ProductName").Text = oProduct.ProductName
                            .Item("UnitPrice").Value = oProduct.PurchasePrice
                            ' Returnment orders default to -1; every other type defaults to 1.
                            .Item("QtyOrdered").Value = IIf(Me.m_PurchOrderType = lbePurchOrderType.Returnment, -1, 1)
                        End With

                        Me.CalcGridRow(e.RowIndex)
                        ' Adds a blank row when the last row has a code or the edited row is the
                        ' last. For example, editing row 4 of rows 0–4 appends row 5, so a blank
                        ' entry row stays at the bottom.
                        If Len(.Rows.Item(.Rows.UBound).Item("ProductCode").Text) > 0 OrElse e.RowIndex = .Rows.UBound Then
                            .Rows.Add("")
                        End If
                    Else
                        If Len(sProductCode) > 0 Then
                            e.Cancel = True
                            DirectCast(e, lbnCommon.ValidatingEventArgs).NewValue = ""
                            .Rows.Item(e.RowIndex).Item("ProductID").Value = ""
                            MsgBox("产品编号：" & sProductCode & " 不存在！", MsgBoxStyle.Critical)
                        Else
                            Call Me.ClearGridRow(e.RowIndex)
                        End If
                    End If
                Case "QtyOrdered"
                    ' An entry such as 0 or -2 cancels the edit and puts "1" back into the cell.
                    Dim nNewQty As Single = CSng(TxtToNum(CStr(DirectCast(e, lbnCommon.ValidatingEventArgs).NewValue)))
                    If nNewQty <= 0 Then
                        e.Cancel = True
                        DirectCast(e, lbnCommon.ValidatingEventArgs).NewValue = "1"
                        MsgBox(" 调拨数量必须>0！", MsgBoxStyle.Critical)
                    End If
            End Select
        End With
    End Sub

    ''' <summary>
    ''' The node's Name is parsed as the product ID. Only nodes whose text contains both "(" and ")"
    ''' are added, with quantity 1; other nodes do nothing.
    ''' </summary>
    Private Sub tvLeft_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvLeft.DoubleClick

        Dim oNode As System.Windows.Forms.TreeNode
        oNode = tvLeft.SelectedNode
        If oNode IsNot Nothing Then
            If m_IsStoppedState = True Then
                CreateEmptySalesOrder()
            End If

            Dim nProductID As Integer = CInt(TxtToNum(oNode.Name))

            If InStr(oNode.Text, "(", CompareMethod.Text) > 0 AndAlso InStr(oNode.Text, ")", CompareMethod.Text) > 0 Then
                Me.OnAddProduct(nProductID, 1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toggles the grid and every header input together.
    ''' </summary>
    Private Sub pEnableControls(ByVal bEnabled As Boolean)
        grdDetail.Enabled = bEnabled
        txtOrderNote.Enabled = bEnabled
        txtOrderDate.Enabled = bEnabled
        txtAdjustInShopID.Enabled = bEnabled
        txtWorkerID.Enabled = bEnabled
        txtAdjustOutShopID.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' The new header record becomes CurRecord before its values are pushed to fields and controls.
    ''' OrderType stays None until btnOK sets Adjust, and ShopID starts as the operating shop.
    ''' Detail rows are cleared, the grid is refilled from an empty table, the columns are
    ''' reconfigured and the totals are reset.
    ''' </summary>
    Private Sub CreateEmptySalesOrder()
        grdDetail.Clear()
        If m_IsStoppedState = True Then
            pEnableControls(True)
            m_IsStoppedState = False
        End If

        If m_PurchOrderHeaderTbl Is Nothing Then
            m_PurchOrderHeaderTbl = New CPurchOrderHeaderTbl(g_App, True)
        End If
        m_PurchOrderHeaderRecord = DirectCast(m_PurchOrderHeaderTbl.NewRecord(lbeRecordState.rsAdded), CPurchOrderHeaderTbl.CPurchOrderHeaderRecord)
        m_PurchOrderHeaderTbl.CurRecord = m_PurchOrderHeaderRecord
        With m_PurchOrderHeaderRecord
            .OrderType = lbePurchOrderType.None
            .ShopID = g_App.OpShopID
            .SetValuesToFields()
            .SetValuesToControls()
        End With

        With m_PurchOrderHeaderTbl.PurchOrderDetailTbl
            .Rows.Clear()
            .FillGrid(grdDetail, .CreateDataTable)
        End With

        OnAfterFilledGrid()
        OnCalcTotal()
    End Sub

    ' 添加产品
    Private Function OnAddProduct(ByVal nProductID As Integer, ByVal nQty As Integer) As CPurchOrderDetailTbl.CPurchOrderDetailRecord
        ' Merges by ProductID. If a row already has the product, its values are re-read into the
        ' Tag record and nQty is added; a row at 3 becomes 4. Otherwise a new grid row and detail
        ' record are created and filled from the product, then linked through Tag. IDs below 1
        ' return Nothing without touching the grid.
        If nProductID < 1 Then Return Nothing
        With grdDetail
            Dim nRow As Integer = .Find("ProductID", CStr(nProductID))
            Dim oRow As ExportedRow
            Dim oDetailRecord As CPurchOrderDetailTbl.CPurchOrderDetailRecord
            .BeginUpdate()
            If nRow > -1 Then
                oRow = .Rows.Item(nRow)
                oDetailRecord = DirectCast(oRow.Tag, CPurchOrderDetailTbl.CPurchOrderDetailRecord)
                ' Picks up any unit price or quantity typed into the row before the quantity is
                ' increased, so those edits are not lost.
                oDetailRecord.GetValuesFromGridRow(oRow, False)
                oDetailRecord.QtyOrdered += nQty
                oDetailRecord.CalculateFts()
            Else
                oRow = .Rows.Add("")
                oDetailRecord = _
                    CType(m_PurchOrderHeaderTbl.PurchOrderDetailTbl.NewRecord(lbeRecordState.rsAdded), CPurchOrderDetailTbl.CPurchOrderDetailRecord)
                Dim oProductRecord As CProductTbl.CProductRecord
                oProductRecord = CType(m_ProductTbl.NewRecord(lbeRecordState.rsModified), CProductTbl.CProductRecord)

                oProductRecord.ProductID = nProductID
                oProductRecord.GetDetail()

                oProductRecord.AdjustSpecialProductSalesPrice()
                ' The new record joins the header's detail table here, so OnCalcTotal counts it.
                m_PurchOrderHeaderTbl.PurchOrderDetailTbl.Rows.AddObject(oDetailRecord, -1)

                oDetailRecord.CopyDataFromProduct(oProductRecord)

                oDetailRecord.QtyOrdered += nQty
                oDetailRecord.CalculateFts()
                oRow.Tag = oDetailRecord
            End If

            oDetailRecord.SetValuesToGridRow(oRow)
            ' The code column is resized only when a new row was added, since a merge does not
            ' change the codes shown.
            If nRow < 0 Then
                grdDetail.AutoResizeColumn("ProductCode")
            End If

            .EndUpdate(True)
            OnCalcTotal()


            Return oDetailRecord
        End With
    End Function

    ''' <summary>
    ''' Makes sure a ProductCode column sits before ProductID and a ProductName column follows
    ''' ProductCode. It then appends an 80-wide delete button column and locks column resizing.
    ''' </summary>
    Private Sub OnAfterFilledGrid()
        Dim oCol As ExportedColumn
        With grdDetail
            .BeginUpdate()
            Dim oProductIDCol As ExportedColumn = .Columns.Item("ProductID")

            If .Columns.Contains("ProductCode") Then
                oCol = .Columns.Item("ProductCode")
            Else
                oCol = .Columns.Insert("ProductCode", oProductIDCol.Index)
            End If
            oCol.Text = " 产品代码"
            .AutoResizeColumn(oCol.Index)

            If .Columns.Contains("ProductName") Then
                oCol = .Columns.Item("ProductName")
            Else
                oCol = .Columns.Insert("ProductName", oCol.Index + 1)
            End If
            oCol.Text = "产品名称"
            oCol.Width = CInt(.Columns.DefaultColumnWidth * 1.5)
            .ColumnHeaders.Item(oCol.Index).HorizontalAlignment = beldeLio.Enums.HorizontalAlignment.Center

            ' Add appends the button column at the end of the grid.
            oCol = .Columns.Add("DeleteBtn", "删除", 80)
            oCol.ColumnType = NetGridColumnType.Button
            Dim oImgList As ImageList = gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)
            oCol.ButtonImage = oImgList.Images.Item(gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Delete))
            oImgList = Nothing
            .AllowUserToAddRows = False
            .ReadOnly = False
            ' Runs after the button column is added. Every column except QtyOrdered and UnitPrice,
            ' including ProductCode and DeleteBtn, becomes read-only, and the two editable columns
            ' get the grid's back color.
            For nCol As Integer = 0 To .Columns.UBound
                oCol = .Columns.Item(nCol)
                Select Case oCol.Name
                    Case "QtyOrdered", "UnitPrice"
                        oCol.ReadOnly = False
                        oCol.FillColor = .BackColor
                    Case Else
                        oCol.ReadOnly = True
                End Select
            Next
            .AllowUserToResizeColumns = False
            .ExpandLastSecondColumnWidth = True

            .EndUpdate(True)
        End With
    End Sub

    ''' <summary>
    ''' Needs the Tag record that OnAddProduct set. Grid values are read first so a price edit is
    ''' kept. The new quantity then overrides, CalculateFts recomputes the line, the result goes
    ''' back to the row, and the footers are refreshed.
    ''' </summary>
    Private Sub OnModifyRowQty(ByVal oRow As ExportedRow, ByVal nNewQty As Single)

        Dim oRecord As CPurchOrderDetailTbl.CPurchOrderDetailRecord = DirectCast(oRow.Tag, CPurchOrderDetailTbl.CPurchOrderDetailRecord)
        With grdDetail
            Dim aRow As ExportedRow
            aRow = oRow
            .BeginUpdate()
            oRecord.GetValuesFromGridRow(aRow, False)
            oRecord.QtyOrdered = nNewQty
            oRecord.CalculateFts()
            oRecord.SetValuesToGridRow(aRow)
            .EndUpdate(True)
            OnCalcTotal()
        End With
    End Sub

    ''' <summary>
    ''' The header record recomputes its totals, and these go to the footers. btnOK later reads the
    ''' QtyOrdered and LineTotal footers as the order totals.
    ''' </summary>
    Private Sub OnCalcTotal()

        m_PurchOrderHeaderRecord.CalcTotal()
        grdDetail.ColumnFooters.Text("ProductCode") = "合计："
        grdDetail.ColumnFooters.Text("QtyOrdered") = CStr(m_PurchOrderHeaderRecord.TotalQtyOrdered)
        grdDetail.ColumnFooters.Text("LineTotal") = FormatNumber2(m_PurchOrderHeaderRecord.SubTotal)
    End Sub

    ''' <summary>
    ''' Sums the LineTotal text of rows that have a ProductCode. Lines of 37.5 and 10 give 47.5,
    ''' formatted by FormatNumber2. Only the LineTotal footer is rewritten; the quantity footer is
    ''' left as it was.
    ''' </summary>
    Private Sub pCalcOrderTotalDue()
        Dim nSubTotal As Double = 0
        Dim nRow As Integer

        With grdDetail
            For nRow = 0 To .Rows.UBound
                With .Rows.Item(nRow)
                    If Len(.Item("ProductCode").Text) > 0 Then
                        nSubTotal += TxtToNum(.Item("LineTotal").Text)
                    End If
                End With
            Next

            nSubTotal += 0# + 0#

            .ColumnFooters.Text("LineTotal") = FormatNumber2(nSubTotal)
        End With
    End Sub

    ''' <summary>
    ''' Checks run in order: worker, outgoing shop, incoming shop, then that the two shops differ.
    ''' Each failure focuses the offending input and stops. At least one row with a product code is
    ''' also required.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Len(txtWorkerID.EditorValue) < 1 Then
            MsgBox("经办人不能为空！", MsgBoxStyle.Critical)
            txtWorkerID.EditorSelect()
            Exit Sub
        End If

        If Len(txtAdjustOutShopID.EditorValue) < 1 Then
            MsgBox("调出店铺不能为空！", MsgBoxStyle.Critical)
            txtAdjustOutShopID.EditorSelect()
            Exit Sub
        End If

        If Len(txtAdjustInShopID.EditorValue) < 1 Then
            MsgBox("调入店铺不能为空！", MsgBoxStyle.Critical)
            txtAdjustInShopID.EditorSelect()
            Exit Sub
        End If

        If txtAdjustOutShopID.EditorValue = txtAdjustInShopID.EditorValue Then
            MsgBox("调出店铺与调入店铺不能相同！", MsgBoxStyle.Critical)
            txtAdjustInShopID.EditorSelect()
            Exit Sub
        End If

        Dim nCount As Integer = 0

        ' Renumbers PurchaseOrderLineID from 1 in grid order before detail records are read from
        ' the grid, so saved lines keep that sequence.
        For nRow As Integer = 0 To grdDetail.Rows.UBound
            grdDetail.Rows.Item(nRow).Item("PurchaseOrderLineID").Value = nRow + 1
            If Len(grdDetail.Rows.Item(nRow).Item("ProductCode").Text) > 0 Then
                nCount += 1
            End If
        Next

        If nCount < 1 Then
            MsgBox("至少要调拨一种商品！", MsgBoxStyle.Critical)
            grdDetail.Select()
            Exit Sub
        End If

        ' The outgoing order is typed Adjust (the order the enquiries list) and takes AdjustInShopID as its ShopID. The
        ' incoming copy below takes AdjustOutShopID, so the two orders cross-reference the two
        ' shops.
        With m_PurchOrderHeaderRecord
            .GetValuesFromControls()
            .OrderType = lbePurchOrderType.Adjust
            .ShopID = .AdjustInShopID
            .OrderDate = Now
            ' Totals are taken from the footer text exactly as displayed.
            .TotalQtyOrdered = CSng(TxtToNum(grdDetail.ColumnFooters.Text("QtyOrdered")))
            .SubTotal = CSng(TxtToNum(grdDetail.ColumnFooters.Text("LineTotal")))

            .CalcTotal()
        End With

        Dim nSubTotal As Double = 0
        Dim oPurchaseOrderDetailTbl As CPurchOrderDetailTbl = _
            m_PurchOrderHeaderTbl.PurchOrderDetailTbl
        Dim oPurchaseOrderDetailRecord As CPurchOrderDetailTbl.CPurchOrderDetailRecord

        ' The detail table is rebuilt from the grid. Only rows with ProductID > 0 and LineTotal >
        ' 0 are kept, so a blank row or a row at quantity -1 is dropped. SubTotal is then replaced
        ' by the sum of the kept lines.
        m_PurchOrderHeaderTbl.PurchOrderDetailTbl.Rows.Clear()
        For nRow As Integer = 0 To grdDetail.Rows.UBound
            oPurchaseOrderDetailRecord = DirectCast(m_PurchOrderHeaderTbl.PurchOrderDetailTbl.NewRecord(lbeRecordState.rsAdded), CPurchOrderDetailTbl.CPurchOrderDetailRecord)
            oPurchaseOrderDetailRecord.GetValuesFromGridRow( _
                grdDetail.Rows.Item(nRow), False)

            If oPurchaseOrderDetailRecord.ProductID > 0 AndAlso oPurchaseOrderDetailRecord.LineTotal > 0 Then
                m_PurchOrderHeaderTbl.PurchOrderDetailTbl.Rows.AddObject(oPurchaseOrderDetailRecord, -1)
                nSubTotal += oPurchaseOrderDetailRecord.LineTotal
            End If
        Next
        oPurchaseOrderDetailTbl = Nothing
        m_PurchOrderHeaderRecord.SubTotal = nSubTotal

        ' The incoming order gets its own header table, so its detail lines stay separate from the
        ' outgoing ones.
        Dim oInShopPurchOrderHeaderTbl As CPurchOrderHeaderTbl = New CPurchOrderHeaderTbl(g_App, True)
        Dim oInShopPurchOrderHeaderRecord As CPurchOrderHeaderTbl.CPurchOrderHeaderRecord = DirectCast(oInShopPurchOrderHeaderTbl.NewRecord(lbeRecordState.rsAdded), CPurchOrderHeaderTbl.CPurchOrderHeaderRecord)
        oInShopPurchOrderHeaderTbl.CurRecord = oInShopPurchOrderHeaderRecord

        oInShopPurchOrderHeaderRecord.CopyFrom(m_PurchOrderHeaderRecord)

        ' The incoming order mirrors the outgoing one: type AdjustIn, ShopID taken from
        ' AdjustOutShopID, and the subtotal and total quantity signs flipped. An outgoing subtotal
        ' of 45.00 becomes -45.00 here.
        With oInShopPurchOrderHeaderRecord
            .OrderType = lbePurchOrderType.AdjustIn
            .ShopID = .AdjustOutShopID

            .SubTotal = -.SubTotal
            .TotalQtyOrdered = -.TotalQtyOrdered


            ' Each kept outgoing line is copied into the incoming detail table with its quantity
            ' negated, so 3 becomes -3.
            For nRow As Integer = 0 To m_PurchOrderHeaderTbl.PurchOrderDetailTbl.Rows.UBound
                oPurchaseOrderDetailRecord = _
                   DirectCast(oInShopPurchOrderHeaderTbl.PurchOrderDetailTbl.NewRecord(lbeRecordState.rsAdded), CPurchOrderDetailTbl.CPurchOrderDetailRecord)
                oPurchaseOrderDetailRecord.CopyFrom(m_PurchOrderHeaderTbl.PurchOrderDetailTbl.Rows.Item(nRow))
                oPurchaseOrderDetailRecord.QtyOrdered = -oPurchaseOrderDetailRecord.QtyOrdered
                oInShopPurchOrderHeaderTbl.PurchOrderDetailTbl.Rows.AddObject(oPurchaseOrderDetailRecord, -1)
            Next
        End With

        ' The incoming header is submitted first so its OrderNumber exists and can be stored as
        ' the outgoing order's RefOrderNumber.
        m_PurchOrderHeaderTbl.DB.BeginTransaction()
        oInShopPurchOrderHeaderRecord.SubmitExtend(False)


        m_PurchOrderHeaderRecord.RefOrderNumber = oInShopPurchOrderHeaderRecord.OrderNumber
        m_PurchOrderHeaderRecord.SubmitExtend(False)


        ' The table is pointed back at the outgoing header before its detail lines are saved.
        m_PurchOrderHeaderTbl.CurRecord = m_PurchOrderHeaderRecord

        m_PurchOrderHeaderTbl.PurchOrderDetailTbl.SaveAllRecords()


        oInShopPurchOrderHeaderTbl.PurchOrderDetailTbl.SaveAllRecords()

        ' Any error collected during the submits or saves rolls back both orders and shows the
        ' messages. The form stays open so the user can retry.
        If m_PurchOrderHeaderTbl.DB.Errors.Count > 0 Then
            m_PurchOrderHeaderTbl.DB.RollbackTransaction()
            m_PurchOrderHeaderTbl.DB.DisplayErrorMsgIfExist()
            Exit Sub
        End If

        ' After commit the user may print. The record is then marked modified and the form closes
        ' with OK.
        m_PurchOrderHeaderTbl.DB.CommitTransaction()
        If MsgBox("要打印当前调拨单吗？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, g_App.MsgBoxTitle) = MsgBoxResult.Yes Then
            PrintCurOrder(m_PurchOrderHeaderRecord)
        End If

        m_PurchOrderHeaderRecord.SetModified()

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' Builds the transfer report from the given header record and shows it in the common print
    ''' dialog, modally.
    ''' </summary>
    Private Sub PrintCurOrder(ByVal oPurchOrderHeaderRecord As CPurchOrderHeaderTbl.CPurchOrderHeaderRecord)
        Dim oRpt As RptPurchAdjustOrder = New RptPurchAdjustOrder(oPurchOrderHeaderRecord, False)
        Dim tfrmCommonPrint As frmCommonPrint = New frmCommonPrint(oRpt)
        tfrmCommonPrint.ShowDialog()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#Region "CategoryTreeView"
    ''' <summary>
    ''' Binds a tree manager to tvLeft and loads the product tree with the All option.
    ''' tvLeft_DoubleClick reads product IDs from the resulting node names.
    ''' </summary>
    Private Sub LoadTreeViews()
        m_CategTreeViewMgr = New lbDataAccessHelper.lbnDragTree.TreeViewManager(tvLeft)

        Dim tLoadProductTreeViewArgs As CLoadProductTreeViewArgs = New CLoadProductTreeViewArgs(tvLeft, m_CategTreeViewMgr, lbeLoadProductOption.All, True)

        gLoadProductTreeView(tLoadProductTreeViewArgs)
    End Sub
#End Region

    ''' <summary>
    ''' Created on the first search-button click and reused afterwards. Its ExecUserFunc event
    ''' passes the chosen product ID in e.
    ''' </summary>
    Dim WithEvents m_ProductSearch As frmProductSearch
    ''' <summary>
    ''' Loads the chosen product to show its code and ID in the code box, then adds one unit to the
    ''' grid.
    ''' </summary>
    Private Sub m_ProductSearch_ExecUserFunc(ByVal sender As Object, ByVal e As Object) Handles m_ProductSearch.ExecUserFunc
        Dim nProductID As Integer = CInt(e)
        Dim oProductRecord As CProductTbl.CProductRecord = CType(m_ProductTbl.NewRecord(lbeRecordState.rsModified), CProductTbl.CProductRecord)
        oProductRecord.ProductID = nProductID
        oProductRecord.GetDetail()
        txtProductCode.Text = oProductRecord.ProductCode
        txtProductCode.Key = nProductID

        OnAddProduct(nProductID, 1)
    End Sub

    ''' <summary>
    ''' Enter resolves the typed code, adds the product, then selects the text ready for the next
    ''' code.
    ''' </summary>
    Private Sub txtProductCode_TextBoxKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProductCode.TextBoxKeyDown
        If e.KeyCode = Keys.Enter Then

            txtProductCode_TextBoxValidated(sender, e)
            btnAddProduct_Click(sender, Nothing)
            txtProductCode.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Adds by the Key set during validation, not by re-reading the typed text.
    ''' </summary>
    Private Sub btnAddProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddProduct.Click
        If Len(txtProductCode.Text) > 0 Then
            OnAddProduct(CInt(txtProductCode.Key), 1)
        End If
    End Sub

    Private Sub txtProductCode_btnSearchClickButton() Handles txtProductCode.btnSearchClickButton
        If m_ProductSearch Is Nothing Then
            m_ProductSearch = New frmProductSearch(Me, lbeProductViewMode.Normal)
        End If
        txtProductCode.ShowInsightWindow(m_ProductSearch)
    End Sub

    ''' <summary>
    ''' Resolves a typed code to a product. Key and Text are taken from the record whether or not
    ''' the lookup succeeded, and a failure also shows a message.
    ''' </summary>
    Private Sub txtProductCode_TextBoxValidated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProductCode.TextBoxValidated
        Dim sProductCode As String = txtProductCode.Text
        If Len(txtProductCode.Text) < 1 Then Exit Sub
        Dim oProductRecord As CProductTbl.CProductRecord = CType(m_ProductTbl.NewRecord(lbeRecordState.rsModified), CProductTbl.CProductRecord)
        If Not oProductRecord.GetDetailExtend(sProductCode) Then
            MsgBox("产品代码不存在!", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        End If
        txtProductCode.Key = oProductRecord.ProductID
        txtProductCode.Text = oProductRecord.ProductCode
        txtProductCode.TextBoxSelect()

    End Sub

    ''' <summary>
    ''' Removes the Tag record from the detail table as well as the grid row, so OnCalcTotal no
    ''' longer counts the line.
    ''' </summary>
    Private Sub grdDetail_CellButtonClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grdDetail.CellButtonClick

        Select Case grdDetail.Columns.Item(e.ColumnIndex).Name
            Case "DeleteBtn"
                If grdDetail.RowIsValid(e.RowIndex) Then
                    Dim oRow As ExportedRow = grdDetail.Rows.Item(e.RowIndex)
                    Dim oDetailRecord As CPurchOrderDetailTbl.CPurchOrderDetailRecord = DirectCast(oRow.Tag, CPurchOrderDetailTbl.CPurchOrderDetailRecord)
                    m_PurchOrderHeaderRecord.PurchOrderDetailTbl.Rows.Remove(oDetailRecord)
                    grdDetail.Rows.Remove(e.RowIndex)
                    OnCalcTotal()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' IProductGet entry point; each call adds one unit through the same merge logic as the tree
    ''' and code box.
    ''' </summary>
    Public Function AddProduct(ByVal nProductID As Integer) As Boolean Implements IProductGet.AddProduct
        OnAddProduct(nProductID, 1)
    End Function
    ''' <summary>
    ''' Each ID goes through the merge, so duplicates raise the quantity; an array of 5, 5 leaves
    ''' product 5 at quantity 2.
    ''' </summary>
    Public Function AddProducts(ByVal arrProductID() As Integer) As Boolean Implements IProductGet.AddProducts
        For nRow As Integer = 0 To arrProductID.GetUpperBound(0)
            AddProduct(arrProductID(nRow))
        Next nRow

    End Function

    ''' <summary>
    ''' Returns the form itself.
    ''' </summary>
    Public ReadOnly Property Caller() As Object Implements IProductGet.Caller
        Get
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' Always reports single selection.
    ''' </summary>
    Public Function IsMultiSelected() As Boolean Implements IProductGet.IsMultiSelected
        Return False
    End Function

    Private Sub grdDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdDetail.Load

    End Sub

    Private Sub grdDetail_CellKeyDown(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionKeyEventArgs) Handles grdDetail.CellKeyDown

    End Sub
    Private Sub tvLeft_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvLeft.AfterSelect

    End Sub

    Private Sub txtProductCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProductCode.Load

    End Sub
End Class
