' Builds a return purchase order from a header form and a grid of product lines, then saves it
' together with an optional cash refund and a vendor balance change. Products reach the grid from
' a category tree double-click, a code box with a search popup, the IProductGet interface, or a
' code typed into the grid. Each grid row carries its detail record in its Tag; quantity edits are
' read back into that record, and totals are recalculated after every change. The constructor
' builds the tables before InitializeComponent, and Load then binds controls, formats the grid,
' loads the tree and starts an empty order. OK validates the order, forces every line quantity
' below zero and submits everything in one transaction, then offers printing and either a fresh
' order or a locked stopped state.
Option Strict Off
Option Explicit On
Imports VIPCardLibrary
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Purchase
Imports VIPCardLibrary.Products
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.PrintControlLib

Public Class frmRejectedPurchOrder
    Implements IProductGet

#Region " Windows ???????? "

    ''' <summary>
    ''' The order type passed in decides the quantity signs: a receipt order keeps quantities above
    ''' zero and every other type keeps them below zero. CreateMusts runs before
    ''' InitializeComponent, so the data tables exist before any control is created.
    ''' </summary>
    Public Sub New(ByVal ePurchOrderType As lbePurchOrderType)
        MyBase.New()

        m_PurchOrderHeaderTbl = Nothing
        m_VendorTbl = Nothing
        m_PurchOrderType = ePurchOrderType
        m_CurAction = lbeEditStatus.esNew
        m_GridRow = Nothing
        CreateMusts()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Builds the header table with a blank current record, a product table limited to the drug
    ''' type for code lookups, the worker table for the current user, and the vendor table. The
    ''' constructor clears the vendor table first, so on this path it is always created here.
    ''' </summary>
    Private Sub CreateMusts()
        m_PurchOrderHeaderTbl = New CPurchOrderHeaderTbl(g_App, True)

        m_ProductTbl = New CProductTbl(g_App, lbeProductType.lbgDrugType, False)
        m_ProductEnquiry = New CProductEnquiry(m_ProductTbl)

        ' The blank record becomes the table's current record so that field bindings have a
        ' target; CreateEmptySalesOrder replaces it once the form loads.
        m_PurchOrderHeaderRecord = m_PurchOrderHeaderTbl.NewRecord
        m_PurchOrderHeaderTbl.CurRecord = m_PurchOrderHeaderRecord

        m_WorkerTbl = New HumanResources.CWorkerTbl(g_App, False, g_App.CurrentUser, True)
        If m_VendorTbl Is Nothing Then m_VendorTbl = New CVendorTbl(g_App, lbeVendorType.lbgReceiptVendor, True)

    End Sub

    Private Sub frmRejectedPurchOrder_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
        End If
    End Sub

    ''' <summary>
    ''' Binding and grid setup wait for Load, because they need the controls that
    ''' InitializeComponent created.
    ''' </summary>
    Private Sub frmRejectedPurchOrder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitMe()
    End Sub

#End Region

    ''' <summary>
    ''' Created in LoadTreeViews to manage tvLeft.
    ''' </summary>
    Private WithEvents m_CategTreeViewMgr As lbDataAccessHelper.lbnDragTree.TreeViewManager

    Private m_PurchOrderHeaderTbl As CPurchOrderHeaderTbl
    Private m_GridRow As beldeLio.lbnCommon.ExportedRow
    Private m_CurAction As lbDataAccessHelper.lbnDataAccess.lbeEditStatus

    Private m_PurchOrderHeaderRecord As CPurchOrderHeaderTbl.CPurchOrderHeaderRecord
    Private m_ProductTbl As CProductTbl
    Private m_ProductEnquiry As CProductEnquiry

    Private m_WorkerTbl As HumanResources.CWorkerTbl
    Private m_VendorTbl As CVendorTbl

    ''' <summary>
    ''' Read by OnAddProduct and by the quantity check in grid validation to choose the sign of
    ''' quantities.
    ''' </summary>
    Private m_PurchOrderType As lbePurchOrderType

    ''' <summary>
    ''' Set after a save when the form is locked. A tree double-click and OnAddProduct both check it
    ''' and call CreateEmptySalesOrder, which clears the flag and re-enables the controls.
    ''' </summary>
    Private m_IsStoppedState As Boolean = False

    ''' <summary>
    ''' Attaches each header field to its text box by field name, so the record's
    ''' SetValuesToControls and GetValuesFromControls move data between the record and these boxes.
    ''' </summary>
    Private Sub InitMe()
        Me.KeyPreview = True
        If m_PurchOrderHeaderTbl Is Nothing Then m_PurchOrderHeaderTbl = New CPurchOrderHeaderTbl(g_App, True)
        With m_PurchOrderHeaderTbl.Fields
            .Item("OrderDate").AttachControl(Me.txtOrderDate)
            .Item("ShopID").AttachControl(Me.txtShopID)
            .Item("VendorID").AttachControl(Me.txtVendorID)
            .Item("WorkerID").AttachControl(Me.txtWorkerID)
            .Item("OrderNote").AttachControl(Me.txtOrderNote)
            .Item("OrderNumber").AttachControl(Me.txtOrderNumber)
        End With

        Dim VendorRecord As CVendorTbl.CVendorRecord
        ' Writes a new vendor record's values into the controls bound to the vendor table before
        ' any vendor is chosen.
        VendorRecord = m_VendorTbl.NewRecord(lbeRecordState.rsModified)
        VendorRecord.SetValuesToControls()

        Me.txtWorkerID.EditorValue = ""

        ' The grid is formatted first and then filled from the detail table. The column lookups by
        ' name below depend on the columns that FillGrid creates.
        CGridFormat.InitNetGrid(Me.grdDetail)
        Me.grdDetail.ReadOnly = False
        m_PurchOrderHeaderTbl.PurchOrderDetailTbl.FillGrid(Me.grdDetail, False)
        With Me.grdDetail
            .BeginUpdate()
            .AllowUserToAddRows = False

            Dim nCol As beldeLio.lbnCommon.ExportedColumn
            nCol = .Columns("ProductID")
            ' Sets the code column to two thirds of the default width, so a default of 90 gives
            ' 60.
            nCol = .Columns("ProductCode")
            nCol.Text = "产品代码"
            nCol.Width = CInt(.Columns.DefaultColumnWidth * 2 / 3)

            nCol = .Columns("ProductName")
            nCol.ReadOnly = True
            nCol.Text = "产品名称"
            nCol.Width = CInt(.Columns.DefaultColumnWidth * 1.5)

            nCol = .Columns("LineTotal")
            nCol.ReadOnly = True
            ' The delete button column is inserted at LineTotal's index, so it sits just before
            ' LineTotal and pushes it one place right.
            nCol = .Columns.Insert("DeleteBtn", nCol.Index)
            nCol.Text = "删除"
            nCol.ColumnType = beldeLio.Enums.NetGridColumnType.Button
            nCol.Width = CInt(.Columns.DefaultColumnWidth / 2)
            nCol.ReadOnly = True
            ' The delete icon is taken from the shared menu image list by the Delete icon's key;
            ' the local reference is then dropped.
            Dim ImageList As ImageList = TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)
            nCol.ButtonImage = ImageList.Images.Item(TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Delete))
            ImageList = Nothing

            .SelectionManager.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
            .EditMode = beldeLio.Enums.NetGridEditMode.EditOnKeyDownOrDblClick
            .EndUpdate(True)
        End With

        m_PurchOrderHeaderTbl.AdjustTabIndex(0)

        m_PurchOrderHeaderRecord.SetValuesToControls()

        ' The tree is loaded before the empty order is created, so products can be picked as soon
        ' as the form shows.
        LoadTreeViews()

        ' Replaces the header record with a fresh order, rebuilds the grid and zeroes the totals.
        CreateEmptySalesOrder()
    End Sub

    ''' <summary>
    ''' Removes only the grid row and recomputes the total from the grid's LineTotal cells. Unlike
    ''' grdDetail_CellButtonClick, it does not remove the row's detail record from the detail table.
    ''' </summary>
    Private Sub grdSelected_CellButtonClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs)
        With Me.grdDetail
            ' On the last row this removes it only when the row above has no code. A
            ' single row at index 0 is never removed here.
            If .Rows.UBound = e.RowIndex Then
                If e.RowIndex - 1 >= 0 Then
                    If Len(.Rows(e.RowIndex - 1)("ProductCode").Text) > 0 Then
                        Exit Sub
                    Else
                        .Rows.Remove(e.RowIndex)
                        pCalcOrderTotalDue()
                    End If
                Else
                    Exit Sub
                End If
            Else
                ' A row that is not the last one is removed whenever the grid reports it as valid.
                If .RowIsValid(e.RowIndex) Then
                    .Rows.Remove(e.RowIndex)
                    pCalcOrderTotalDue()
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' After any cell in a valid row is accepted, the row's current QtyOrdered is passed to
    ''' OnModifyRowQty. That method copies the row into its Tag record and refreshes the line and
    ''' order totals, so this step depends on every row having a record in its Tag.
    ''' </summary>
    Private Sub grdDetail_CellValidated(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.CellEventArgs) Handles grdDetail.CellValidated
        Dim oRow As beldeLio.lbnCommon.ExportedRow

        If grdDetail.RowIsValid(e.RowIndex) Then
            oRow = grdDetail.Rows(e.RowIndex)
            OnModifyRowQty(oRow, TxtToNum(oRow("QtyOrdered").Value))
        End If
    End Sub

    ''' <summary>
    ''' Computes the line total directly in the grid as unit price times quantity, so 2.85 at -3
    ''' gives -8.55. It then re-sums the order from the grid.
    ''' </summary>
    Private Sub CalcGridRow(ByVal nRowIndex As Integer)
        Dim oRow As beldeLio.lbnCommon.ExportedRow

        oRow = Me.grdDetail.Rows(nRowIndex)
        oRow("LineTotal").Value = TxtToNum(oRow("UnitPrice").Value) * TxtToNum(oRow("QtyOrdered").Value)
        pCalcOrderTotalDue()
    End Sub

    ''' <summary>
    ''' Blanks every cell, ProductCode included, so pCalcOrderTotalDue skips this row when it
    ''' re-sums.
    ''' </summary>
    Private Sub ClearGridRow(ByVal nRowIndex As Integer)
        Dim oRow As beldeLio.lbnCommon.ExportedRow
        Dim nCol As Integer

        oRow = Me.grdDetail.Rows(nRowIndex)
        For nCol = 0 To Me.grdDetail.Columns.UBound
            oRow(nCol).Value = ""
        Next nCol
        pCalcOrderTotalDue()
    End Sub

    ''' <summary>
    ''' A ProductCode edit looks the code up. A known code that is not already used on another row
    ''' fills this row. A code found on another row cancels the edit, clears this row and reports
    ''' the other row 1-based, so index 2 is shown as row 3. An unknown non-empty code cancels the
    ''' edit and blanks ProductID. An empty code clears the row.
    ''' </summary>
    Private Sub grdSelected_CellValidating(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.ValidatingCellEventArgs) Handles grdDetail.CellValidating
        Dim grdDtl As beldeLio.NetGrid
        Dim oProdRecord As CProductTbl.CProductRecord
        Dim sText As String
        Dim nIndex As Integer
        Dim nQty As Single
        Dim oRow As beldeLio.lbnCommon.ExportedRow

        grdDtl = Me.grdDetail
        Select Case e.ColumnName
            Case "ProductCode"
                sText = CStr(CType(e, beldeLio.lbnCommon.ValidatingEventArgs).NewValue)
                oProdRecord = m_ProductTbl.NewRecord(lbeRecordState.rsModified)
                oProdRecord.ProductCode = sText
                If oProdRecord.GetDetailExtend(sText) Then
                    nIndex = grdDtl.Find("ProductCode", sText)
                    ' Entering a code again on its own row is allowed; only a match on a different
                    ' row counts as a duplicate.
                    If nIndex > -1 AndAlso nIndex <> e.RowIndex Then
                        e.Cancel = True
                        CType(e, beldeLio.lbnCommon.ValidatingEventArgs).NewValue = ""
                        ClearGridRow(e.RowIndex)
                        MsgBox("商品编号已经存在了,在第" & nIndex + 1 & "行", MsgBoxStyle.Critical)
                        Exit Sub
                    Else
                        With grdDtl.Rows(e.RowIndex)
                            .Item("ProductID").Value = oProdRecord.ProductID
                            .Item("ProductName").Text = oProdRecord.ProductName
                            .Item("UnitPrice").Value = oProdRecord.PurchasePrice

                            ' The starting quantity is -1 only for a refund order and 1 for any
                            ' other type.
                            .Item("QtyOrdered").Value = IIf(m_PurchOrderType = lbePurchOrderType.ddicRefundPurchOrder, -1, 1)
                        End With
                        CalcGridRow(e.RowIndex)

                        ' A blank row is appended when the last row already holds a code or the
                        ' edited row is the last one, so another code can be typed straight away.
                        If Len(grdDtl.Rows(grdDtl.Rows.UBound)("ProductCode").Text) > 0 OrElse e.RowIndex = grdDtl.Rows.UBound Then
                            grdDtl.Rows.Add("")
                        End If
                    End If
                Else
                    If Len(sText) > 0 Then
                        e.Cancel = True
                        CType(e, beldeLio.lbnCommon.ValidatingEventArgs).NewValue = ""
                        grdDtl.Rows.Item(e.RowIndex)("ProductID").Value = ""
                        MsgBox("产品编号：" & sText & " 不存在！", MsgBoxStyle.Critical)
                        Exit Sub
                    Else
                        ClearGridRow(e.RowIndex)
                    End If
                End If
            ' A receipt order rejects quantities of zero or below and resets the cell to 1. Every
            ' other type rejects zero or above and resets it to -1, so zero is refused in both
            ' cases.
            Case "QtyOrdered"
                nQty = TxtToNum(CType(e, beldeLio.lbnCommon.ValidatingEventArgs).NewValue)
                If m_PurchOrderType = lbePurchOrderType.ddicReceiptPurchOrder Then
                    If nQty <= 0 Then
                        e.Cancel = True
                        CType(e, beldeLio.lbnCommon.ValidatingEventArgs).NewValue = "1"
                        MsgBox(" 进货数量必须>0！", MsgBoxStyle.Critical)
                    End If
                Else
                    If nQty >= 0 Then
                        e.Cancel = True
                        CType(e, beldeLio.lbnCommon.ValidatingEventArgs).NewValue = "-1"
                        MsgBox(" 退货数量必须<0！", MsgBoxStyle.Critical)
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The node's Name is parsed as a product ID. Only nodes whose text contains both "(" and ")"
    ''' are added, with a quantity of 1; other nodes do nothing. A stopped form is reset before the
    ''' ID is read.
    ''' </summary>
    Private Sub tvLeft_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvLeft.DoubleClick
        Dim node As TreeNode = Me.tvLeft.SelectedNode
        Dim nID As Integer
        If node Is Nothing Then Exit Sub

        If m_IsStoppedState Then
            CreateEmptySalesOrder()
        End If

        nID = TxtToNum(node.Name)
        If InStr(node.Text, "(", CompareMethod.Text) > 0 AndAlso InStr(node.Text, ")", CompareMethod.Text) > 0 Then
            OnAddProduct(nID, 1)
        End If
    End Sub

    ''' <summary>
    ''' Toggles the editing controls and OK. The product code box, its add button and the tree are
    ''' not included, so in the stopped state a product can still be added, and adding one starts a
    ''' new order.
    ''' </summary>
    Private Sub pEnableControls(ByVal bEnabled As Boolean)
        Me.grdDetail.Enabled = bEnabled
        Me.txtCurPayAmount.Enabled = bEnabled
        Me.txtOrderDate.Enabled = bEnabled
        Me.txtShopID.Enabled = bEnabled
        Me.txtWorkerID.Enabled = bEnabled
        Me.txtVendorID.Enabled = bEnabled
        Me.btnOK.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' Clears the grid and the pay box, leaves the stopped state, and makes a fresh header record
    ''' for the operator's shop. It then empties the detail rows, refills the grid from an empty
    ''' data table, relabels the quantity column, reformats the columns and recomputes the totals,
    ''' which come to zero.
    ''' </summary>
    Private Sub CreateEmptySalesOrder()
        Me.grdDetail.Clear()
        Me.txtCurPayAmount.EditorValue = ""
        If m_IsStoppedState Then
            pEnableControls(True)
            m_IsStoppedState = False
        End If

        If m_PurchOrderHeaderTbl Is Nothing Then m_PurchOrderHeaderTbl = New CPurchOrderHeaderTbl(g_App, True)
        m_PurchOrderHeaderRecord = m_PurchOrderHeaderTbl.NewRecord()
        m_PurchOrderHeaderTbl.CurRecord = m_PurchOrderHeaderRecord
        With m_PurchOrderHeaderRecord
            ' The saved order type is always refund here, whatever type the form was opened with;
            ' m_PurchOrderType only steers the quantity signs.
            .OrderType = lbePurchOrderType.ddicRefundPurchOrder
            .ShopID = g_App.OpShopID
            .SetValuesToFields()
            .SetValuesToControls()
        End With

        With m_PurchOrderHeaderTbl.PurchOrderDetailTbl
            .Rows.Clear()
            .FillGrid(Me.grdDetail, .CreateDataTable)
            Me.grdDetail.Columns("QtyOrdered").Text = "退货数量"
            Me.OnAfterFilledGrid()
        End With

        OnCalcTotal()
    End Sub

    ''' <summary>
    ''' Returns the added or updated detail record, or Nothing for an ID below 1. A new row's Tag is
    ''' set to its record. OnModifyRowQty, the delete button and OK all read that link back.
    ''' </summary>
    Private Function OnAddProduct(ByVal nProductID As Integer, ByVal nQty As Integer) As CPurchOrderDetailTbl.CPurchOrderDetailRecord
        Dim oProductRecord As CProductTbl.CProductRecord
        Dim Idx As Integer
        Dim oRecord As CPurchOrderDetailTbl.CPurchOrderDetailRecord
        Dim oUIGridRow As beldeLio.lbnCommon.ExportedRow

        If nProductID < 1 Then Return Nothing
        ' In the stopped state, the product starts a fresh order, as a tree double-click does.
        If m_IsStoppedState Then CreateEmptySalesOrder()
        ' The grid requires quantities below zero for every type but a receipt order.
        If m_PurchOrderType <> lbePurchOrderType.ddicReceiptPurchOrder Then nQty = -nQty
        With grdDetail
            ' If the product already has a row, its quantity is increased instead of adding a
            ' duplicate row. The row's current values are read back first, so a shown 2 plus 1
            ' becomes 3. Where the grid requires quantities below zero, the quantity grows below
            ' zero, so -3 becomes -4.
            Idx = .Find("ProductID", CStr(nProductID))
            .BeginUpdate()
            If Idx > -1 Then
                oUIGridRow = .Rows.Item(Idx)
                oRecord = CType(oUIGridRow.Tag, CPurchOrderDetailTbl.CPurchOrderDetailRecord)
                oRecord.GetValuesFromGridRow(oUIGridRow, False)
                oRecord.QtyOrdered += nQty
                oRecord.CalculateFts()
            Else
                oUIGridRow = .Rows.Add("")
                oRecord = m_PurchOrderHeaderTbl.PurchOrderDetailTbl.NewRecord(lbeRecordState.rsAdded)
                oProductRecord = m_ProductTbl.NewRecord(lbeRecordState.rsModified)
                oProductRecord.ProductID = nProductID
                oProductRecord.GetDetail()
                ' The special-price adjustment is applied to the product before its data is
                ' copied, so the detail line takes the adjusted values.
                oProductRecord.AdjustSpecialProductSalesPrice()
                ' The record is added to the header's detail table. That table is what
                ' BatchSubmit.AddFrom saves on OK, and the delete button removes rows from it.
                m_PurchOrderHeaderTbl.PurchOrderDetailTbl.Rows.AddObject(oRecord, -1)
                oRecord.CopyDataFromProduct(oProductRecord)
                oRecord.QtyOrdered += nQty
                oRecord.CalculateFts()
                oUIGridRow.Tag = oRecord
            End If
            oRecord.SetValuesToGridRow(oUIGridRow)
            ' Only a newly added row widens the code column; a merged quantity leaves the widths
            ' as they are.
            If Idx < 0 Then
                Me.grdDetail.AutoResizeColumn("ProductCode")
            End If
            .EndUpdate(True)

            OnCalcTotal()
            Return oRecord
        End With
    End Function

    ''' <summary>
    ''' Makes sure the code column sits at ProductID's position and the name column directly after
    ''' it, appends a delete button column 80 wide, and makes only QtyOrdered and UnitPrice
    ''' editable. Editable columns are painted white, and the rest are read-only in the grid's back
    ''' colour.
    ''' </summary>
    Private Sub OnAfterFilledGrid()
        Dim oCol As beldeLio.lbnCommon.ExportedColumn
        Dim nIdx As Integer
        With grdDetail
            .BeginUpdate()

            Dim nCol As beldeLio.lbnCommon.ExportedColumn = .Columns("ProductID")
            If .Columns.Contains("ProductCode") Then
                oCol = .Columns("ProductCode")
            Else
                oCol = .Columns.Insert("ProductCode", nCol.Index)
            End If

            oCol.Text = " 产品代码"
            .AutoResizeColumn(oCol.Index)

            If .Columns.Contains("ProductName") Then
                oCol = .Columns("ProductName")
            Else
                oCol = .Columns.Insert("ProductName", oCol.Index + 1)
            End If

            oCol.Text = "产品名称"
            oCol.Width = CInt(.Columns.DefaultColumnWidth * 1.5)
            ' Left-aligns the name column's header.
            CType(.ColumnHeaders(oCol.Index), beldeLio.lbnCommon.ExportedBase).HorizontalAlignment = beldeLio.Enums.HorizontalAlignment.Left

            oCol = .Columns.Add("DeleteBtn", "删除", 80)
            oCol.ColumnType = beldeLio.Enums.NetGridColumnType.Button
            Dim ImageList As ImageList = TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)
            oCol.ButtonImage = ImageList.Images.Item(TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Delete))
            ImageList = Nothing
            .AllowUserToAddRows = False
            .ReadOnly = False
            For nIdx = 0 To .Columns.UBound
                oCol = .Columns.Item(nIdx)
                Select Case oCol.Name
                    Case "QtyOrdered", "UnitPrice"
                        oCol.ReadOnly = False
                        CType(oCol, beldeLio.lbnCommon.ExportedBase).FillColor = Color.White
                    Case Else
                        oCol.ReadOnly = True
                        CType(oCol, beldeLio.lbnCommon.ExportedBase).FillColor = .BackColor
                End Select
            Next
            .AllowUserToResizeColumns = False
            .ExpandLastSecondColumnWidth = True
            .EndUpdate(True)
        End With
    End Sub

    ''' <summary>
    ''' Reads the whole row into its record first, so an edited UnitPrice is kept. It then sets the
    ''' new quantity, recomputes the line, writes it back to the row and refreshes the header totals
    ''' from the records.
    ''' </summary>
    Private Sub OnModifyRowQty(ByVal oRow As beldeLio.lbnCommon.ExportedRow, ByVal nNewQty As Single)
        Dim Rec As CPurchOrderDetailTbl.CPurchOrderDetailRecord
        Rec = CType(oRow.Tag, CPurchOrderDetailTbl.CPurchOrderDetailRecord)

        With Me.grdDetail
            .BeginUpdate()
            Rec.GetValuesFromGridRow(oRow, False)
            Rec.QtyOrdered = nNewQty
            Rec.CalculateFts()
            Rec.SetValuesToGridRow(oRow)
            .EndUpdate(True)

            OnCalcTotal()
        End With
    End Sub

    ''' <summary>
    ''' Totals come from the header record's own lines, not from the grid. pCalcOrderTotalDue writes
    ''' the same total box from the grid cells, so whichever of the two runs last is what the box
    ''' shows.
    ''' </summary>
    Private Sub OnCalcTotal()
        m_PurchOrderHeaderRecord.CalcTotal()
        Me.txtTotalQty.EditorValue = m_PurchOrderHeaderRecord.TotalQtyOrdered
        Me.txtTotalDue.EditorValue = CFormat.FormatNumber2(m_PurchOrderHeaderRecord.SubTotal)
    End Sub


    Private Sub pUpdateVendor(ByVal oVendorRecord As CVendorTbl.CVendorRecord)
        If oVendorRecord IsNot Nothing Then
            oVendorRecord.SetValuesToControls()
            Me.txtVendorID.Text = oVendorRecord.VendorName
        Else
            Dim Rec As CVendorTbl.CVendorRecord = m_VendorTbl.NewRecord(lbeRecordState.rsModified)
            Rec.SetValuesToControls()
            Me.txtVendorID.Text = Rec.VendorName
        End If
    End Sub

    ''' <summary>
    ''' Sums LineTotal over rows that have a product code, skipping blank rows. Lines of -8.55 and
    ''' -2.00 show -10.55, formatted to two decimals.
    ''' </summary>
    Private Sub pCalcOrderTotalDue()
        Dim dblTotalDue As Double
        Dim Idx As Integer

        dblTotalDue = 0.0
        With Me.grdDetail
            For Idx = 0 To .Rows.UBound
                With .Rows(Idx)
                    If Len(.Item("ProductCode").Text) > 0 Then
                        dblTotalDue += TxtToNum(.Item("LineTotal").Text)
                    End If
                End With
            Next Idx

            dblTotalDue += 0.0 + 0.0
            Me.txtTotalDue.EditorValue = CFormat.FormatNumber2(dblTotalDue)
        End With
    End Sub

    ''' <summary>
    ''' Checks run in order: vendor, buyer, at least one line, then the refund amount. The first
    ''' failure focuses the control concerned and stops before anything is saved.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim nRow As Integer

        If Len(Me.txtVendorID.EditorValue) < 1 Then
            Me.txtVendorID.Select()
            MsgBox("供应商不能为空！", MsgBoxStyle.Critical)
            Exit Sub
        End If

        If Len(Me.txtWorkerID.EditorValue) < 1 Then
            Me.txtWorkerID.Select()
            MsgBox("采购员不能为空！", MsgBoxStyle.Critical)
            Exit Sub
        End If

        With Me.grdDetail
            Dim nRows2 As Integer
            nRows2 = 0
            ' Numbers every grid row from 1 and counts the rows that hold a code. Blank rows still
            ' receive a number.
            For nRow = 0 To .Rows.UBound
                .Rows(nRow)("PurchaseOrderLineID").Value = nRow + 1
                If Len(.Rows(nRow)("ProductCode").Text) > 0 Then
                    nRows2 += 1
                End If
            Next nRow
            If nRows2 < 1 Then
                MsgBox("至少要退一种商品！", MsgBoxStyle.Critical)
                Me.grdDetail.Select()
                Exit Sub
            End If

            Dim CurRec As CPurchOrderDetailTbl.CPurchOrderDetailRecord
            ' Every row's Tag is read as a detail record, and its line ID is set to match the
            ' number written into the grid.
            For nRow = 0 To .Rows.UBound
                CurRec = CType(.Rows(nRow).Tag, CPurchOrderDetailTbl.CPurchOrderDetailRecord)
                CurRec.PurchaseOrderLineID = nRow + 1
                ' Quantities are made negative here whatever sign the grid holds, so 3 and -3 are
                ' both saved as -3. A saved return line always has a quantity below zero, and its
                ' total is worked out again from it, so 3 at 2.85 is saved as -3 and -8.55.
                CurRec.QtyOrdered = -System.Math.Abs(CurRec.QtyOrdered)
                CurRec.CalculateFts()
            Next
        End With

        ' The refund amount is taken as an absolute value, so 50 and -50 both mean 50.
        Dim dblCurPay As Double = Math.Abs(TxtToNum(Me.txtCurPayAmount.EditorValue))
        Dim VendorRecord As CVendorTbl.CVendorRecord

        With Me.m_PurchOrderHeaderRecord
            ' Controls are read into the record before CalcTotal, so the vendor and buyer chosen
            ' on the form are the ones checked and saved.
            .GetValuesFromControls()
            .CalcTotal()
            ' The refund may not exceed the order's absolute total due. With a total of -120, any
            ' amount up to 120 passes and 150 is rejected.
            If dblCurPay > 0 AndAlso dblCurPay > Math.Abs(.TotalDue) Then
                MsgBox("本次退货金额>退货单应付金额！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                Me.txtCurPayAmount.EditorSelect()
                Exit Sub
            End If
        End With

        ' A separate vendor record is loaded by the order's vendor ID. It receives the balance
        ' change and supplies the vendor's pay amount for printing.
        Dim VendorTbl As New CVendorTbl(g_App, lbeVendorType.lbgReceiptVendor, True)
        VendorRecord = VendorTbl.NewRecord(CType(lbeRecordState.rsModified, lbeRecordState))
        VendorRecord.VendorID = m_PurchOrderHeaderRecord.VendorID
        VendorRecord.GetDetail()

        ' The header, every detail record and the optional payment are queued together and
        ' submitted as one batch inside the transaction.
        Dim BatchSubmit As New TBatchSubmit(g_App)

        BatchSubmit.Add(m_PurchOrderHeaderRecord)
        BatchSubmit.AddFrom(m_PurchOrderHeaderRecord.PurchOrderDetailTbl)

        ' A payment record is added only for a refund amount above zero. It is a cash payout with
        ' no adjustment.
        If dblCurPay > 0 Then
            Dim PurchPayTbl As CPurchPayTbl, PurchPayRecord As CPurchPayTbl.CPurchPayRecord
            PurchPayTbl = New CPurchPayTbl(g_App, False)
            PurchPayRecord = PurchPayTbl.NewRecord()

            With Me.m_PurchOrderHeaderRecord
                PurchPayRecord.VendorID = .VendorID
                PurchPayRecord.WorkerID = .WorkerID
                PurchPayRecord.PayAmount = dblCurPay
                PurchPayRecord.PayNote = "退还货款"
                PurchPayRecord.PayType = lbePurchPayType.ddicPurchCashPayout
                PurchPayRecord.AdjustAmount = 0.0
                PurchPayRecord.AdjustNote = ""
            End With
            BatchSubmit.Add(PurchPayRecord)
        End If

        ' The batch submit and the vendor update both run inside this transaction. Errors are
        ' collected on DB.Errors and checked afterwards, and any error rolls back both.
        m_PurchOrderHeaderTbl.DB.BeginTransaction()
        BatchSubmit.SubmitExtend(False)
        ' The vendor changes by the negative absolute total plus the refund paid now, so a total
        ' of -120 with 50 paid gives -70.
        VendorRecord.UpdateCoreData(-Math.Abs(Me.m_PurchOrderHeaderRecord.TotalDue) + dblCurPay)

        If m_PurchOrderHeaderTbl.DB.Errors.Count > 0 Then
            m_PurchOrderHeaderTbl.DB.RollbackTransaction()
            m_PurchOrderHeaderTbl.DB.DisplayErrorMsgIfExist()
            Exit Sub
        Else
            m_PurchOrderHeaderTbl.DB.CommitTransaction()
            If MsgBox("要打印当前退货单吗？", vbQuestion + vbYesNo, g_App.MsgBoxTitle) = vbYes Then
                PrintCurOrder(m_PurchOrderHeaderRecord, VendorRecord, dblCurPay)
            End If
            ' After the commit, the header record and its table are marked as changed.
            m_PurchOrderHeaderRecord.SetModified()
            m_PurchOrderHeaderTbl.DataChanged = True
            If MsgBox("是否继续新增单？", vbQuestion + vbYesNo, g_App.MsgBoxTitle) = vbYes Then
                ' On a single-PC version, or when the place parameter is set, the form is locked
                ' in a stopped state instead of opening a fresh order. The next product added
                ' (tree, code box, 添加) starts the new order.
                If g_App.VersionInfo.IsSinglePCVersion OrElse g_App.CoreParameter.PlaceParams.结帐后是否设置为停用状态 = lbeYesNo.lbgYes Then
                    pEnableControls(False)
                    m_IsStoppedState = True
                Else
                    CreateEmptySalesOrder()
                End If
            Else
                ' Closing with OK reports the saved order to whatever opened the form as a dialog.
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks whether to print a regular document or a receipt, and skips printing if the option
    ''' dialog is not confirmed. The report is built from the header record, the vendor's pay amount
    ''' and the refund paid now.
    ''' </summary>
    Private Sub PrintCurOrder(ByVal oPurchOrderHeaderRecord As CPurchOrderHeaderTbl.CPurchOrderHeaderRecord, _
                                ByVal oVenderRecord As CVendorTbl.CVendorRecord, _
                                ByVal dCurPayment As Double)


        Dim PrintOption As frmPrintOption
        PrintOption = New frmPrintOption(New String() {"打印常规单据", "打印小票"})
        Dim nOption As Integer = 0

        If PrintOption.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            nOption = PrintOption.SelectedRdoIndex
        Else
            Exit Sub
        End If

        Dim RptPurchOrder As New VIPCardForms.Printing.RptPurchOrder(oPurchOrderHeaderRecord, oVenderRecord.PayAmount, dCurPayment)

        Dim oPurchOrderPrnCtl As New frmCommonPrint(RptPurchOrder)
        oPurchOrderPrnCtl.ShowDialog()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Wraps tvLeft in a tree manager and fills it with products together with therapy entries.
    ''' </summary>
    Private Sub LoadTreeViews()
        Me.m_CategTreeViewMgr = New lbDataAccessHelper.lbnDragTree.TreeViewManager(Me.tvLeft)

        Dim oArgs As New CLoadProductTreeViewArgs(Me.tvLeft, m_CategTreeViewMgr, lbeLoadProductOption.ddicProductAndTherapy, True)
        TCommonOperation.gLoadProductTreeView(oArgs)
    End Sub

    ''' <summary>
    ''' Created on the first search button click and reused afterwards.
    ''' </summary>
    Private WithEvents m_ProductSearch As frmProductSearch


    ''' <summary>
    ''' The event argument holds the chosen product ID. The code box is given the product's code as
    ''' text and the ID as its key, and the product is then added with a quantity of 1.
    ''' </summary>
    Private Sub m_ProductSearch_ExecUserFunc(ByVal sender As Object, ByVal e As Object) Handles m_ProductSearch.ExecUserFunc
        Dim nProductID As Integer = CInt(e)
        Dim oProduct As CProductTbl.CProductRecord = CType(m_ProductTbl.NewRecord(CType(lbeRecordState.rsModified, lbeRecordState)), CProductTbl.CProductRecord)
        oProduct.ProductID = nProductID
        oProduct.GetDetail()
        Me.txtProductCode.Text = oProduct.ProductCode
        Me.txtProductCode.Key = nProductID
        OnAddProduct(nProductID, 1)
    End Sub

    ''' <summary>
    ''' On Enter, the code is validated first so that the box's Key holds the looked-up ID, then
    ''' added, then selected for the next entry.
    ''' </summary>
    Private Sub txtProductCode_TextBoxKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProductCode.TextBoxKeyDown
        If e.KeyCode = Keys.Enter Then
            Call txtProductCode_TextBoxValidated(sender, e)
            Call btnAddProduct_Click(sender, Nothing)
            Me.txtProductCode.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Adds by the box's Key, which validation sets, not by its text; an empty box adds nothing.
    ''' </summary>
    Private Sub btnAddProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddProduct.Click
        If Len(Me.txtProductCode.Text) > 0 Then
            Call OnAddProduct(CInt(txtProductCode.Key), 1)
        End If
    End Sub

    ''' <summary>
    ''' The search window is created once and shown again on later clicks.
    ''' </summary>
    Private Sub txtProductCode_btnSearchClickButton() Handles txtProductCode.btnSearchClickButton
        If m_ProductSearch Is Nothing Then
            m_ProductSearch = New frmProductSearch(Me, lbeProductViewMode.GridViewMode)
        End If

        Me.txtProductCode.ShowInsightWindow(m_ProductSearch)
    End Sub

    ''' <summary>
    ''' Looks the typed code up with GetDetailExtend. Key and Text are then taken from the record
    ''' whether or not the lookup succeeded.
    ''' </summary>
    Private Sub txtProductCode_TextBoxValidated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProductCode.TextBoxValidated
        Dim sKey As String, RetRecord As CProductTbl.CProductRecord
        With Me.txtProductCode
            sKey = .Text

            If Len(.Text) < 1 Then
                Exit Sub
            End If

            RetRecord = m_ProductTbl.NewRecord(CType(lbeRecordState.rsModified, lbeRecordState))
            If Not RetRecord.GetDetailExtend(sKey) Then
                MsgBox("产品代码不存在!", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            End If

            .Key = RetRecord.ProductID
            .Text = RetRecord.ProductCode
            .SelectAll()
        End With
    End Sub

    ''' <summary>
    ''' Only the delete column acts. Its record is removed from the detail table, so it is not
    ''' saved, then the grid row is removed and the totals are recomputed from the remaining
    ''' records.
    ''' </summary>
    Private Sub grdDetail_CellButtonClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grdDetail.CellButtonClick
        Dim strColName As String = Me.grdDetail.Columns(e.ColumnIndex).Name
        Dim CurRec As CPurchOrderDetailTbl.CPurchOrderDetailRecord
        Dim oGridRow As beldeLio.lbnCommon.ExportedRow

        Select Case strColName
            Case "DeleteBtn"
                If Not Me.grdDetail.RowIsValid(e.RowIndex) Then
                    Exit Sub
                End If
                oGridRow = Me.grdDetail.Rows(e.RowIndex)
                CurRec = CType(oGridRow.Tag, CPurchOrderDetailTbl.CPurchOrderDetailRecord)
                m_PurchOrderHeaderRecord.PurchOrderDetailTbl.Rows.Remove(CurRec)

                Me.grdDetail.Rows.Remove(e.RowIndex)
                OnCalcTotal()
                Exit Sub
        End Select

    End Sub

    ''' <summary>
    ''' Maps the combo's displayed value to a vendor ID through the VendorID field's fill items,
    ''' loads that vendor and shows its pay amount.
    ''' </summary>
    Private Sub txtVendorID_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtVendorID.EditorSelectedIndexChanged
        Dim VendorRec As CVendorTbl.CVendorRecord
        VendorRec = m_VendorTbl.NewRecord(lbeRecordState.rsModified)

        VendorRec.VendorID = CType(Me.m_PurchOrderHeaderTbl.Fields("VendorID").ComboBoxFillItems.GetKey(Me.txtVendorID.EditorValue), Integer)
        VendorRec.GetDetail()

        Me.txtVerdorPayMoney.EditorValue = VendorRec.PayAmount
    End Sub

    ''' <summary>
    ''' An empty value is allowed; a non-numeric one cancels validation and keeps the focus in the
    ''' box.
    ''' </summary>
    Private Sub txtCurPayAmount_EditorValidating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCurPayAmount.EditorValidating

        If Len(Me.txtCurPayAmount.EditorValue) > 0 Then
            If Not IsNumeric(Me.txtCurPayAmount.EditorValue) Then
                e.Cancel = True
                MsgBox("必须输入数字！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Follows the same rule as the refund amount box: empty is allowed, and non-numeric text is
    ''' refused.
    ''' </summary>
    Private Sub txtVerdorPayMoney_EditorValidating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtVerdorPayMoney.EditorValidating

        If Len(Me.txtVerdorPayMoney.EditorValue) > 0 Then
            If Not IsNumeric(Me.txtVerdorPayMoney.EditorValue) Then
                e.Cancel = True
                MsgBox("必须输入数字！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                Exit Sub
            End If
        End If
    End Sub

#Region "Imp Interface IProductGet"

    ''' <summary>
    ''' Adds the product with a quantity of 1 through OnAddProduct, so the sign, merging and
    ''' stopped-state rules all apply.
    ''' </summary>
    Public Function AddProduct(ByVal nProductID As Integer) As Boolean Implements IProductGet.AddProduct
        OnAddProduct(nProductID, 1)
    End Function

    ''' <summary>
    ''' Each ID is added in turn, so a repeated ID merges into one row; two entries of 5 give a
    ''' single row with 2, or -2 for a non-receipt order.
    ''' </summary>
    Public Function AddProducts(ByVal arrProductID() As Integer) As Boolean Implements IProductGet.AddProducts
        Dim nIdx As Integer

        For nIdx = 0 To arrProductID.GetUpperBound(0)
            AddProduct(arrProductID(nIdx))
        Next
    End Function

    Public ReadOnly Property Caller() As Object Implements IProductGet.Caller
        Get
            Return Me
        End Get
    End Property

    Public Function IsMultiSelected() As Boolean Implements IProductGet.IsMultiSelected
        Return False
    End Function

#End Region

    Private Sub txtProductCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProductCode.Load

    End Sub
End Class
