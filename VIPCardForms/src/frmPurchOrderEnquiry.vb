' Displays one purchase order's header fields in bound text boxes and its detail lines in a grid,
' with totals in the grid footer. The constructor takes the header record and reads its table from
' it, so both fields are set before the designer builds the controls. On load, CreateObjects binds
' and shows the header while the updating flag is raised, and then FillGrid draws the detail rows.
' FillGrid does nothing while that flag is set. Printing copies the grid rows back into the record
' before passing it to the report.
Imports VIPCardLibrary.Purchase
Imports beldeLio
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio.Enums

Public Class frmPurchOrderEnquiry
    Implements IFormEnquiry

    Private m_Updating As Boolean = False
    Private m_PurchOrderHeaderTbl As CPurchOrderHeaderTbl
    Private m_PurchOrderHeaderRecord As CPurchOrderHeaderTbl.CPurchOrderHeaderRecord

    Public Sub CreateObjects() Implements IFormEnquiry.CreateObjects
        '-----------------------------------------------------------------------------
        VIPCardLibrary.CGridFormat.InitNetGrid(Me.grdDetail)
        '-----------------------------------------------------------------------------
        '单据类型
        Me.Text = "采购单明细"
        If Not m_PurchOrderHeaderRecord Is Nothing Then
            ' The title keeps the purchase order caption unless the record's type is
            ' RebatesReturnOrder, which switches it to the return-order caption.
            If m_PurchOrderHeaderRecord.OrderType = VIPCardLibrary.Enums.lbePurchOrderType.RebatesReturnOrder Then
                Me.Text = "采购退货单明细"
            End If
        End If
        '-----------------------------------------------------------------------------
        '绑定Control
        Me.BeginUpdate()
        ' Binding runs with the updating flag set, so any FillGrid call made during it returns
        ' early. EndUpdate(False) then clears the flag without refilling, because the Load handler
        ' calls FillGrid right after CreateObjects.
        With m_PurchOrderHeaderTbl.Fields
            .Item("OrderDate").AttachControl(Me.txtOrderDate)
            .Item("OrderNumber").AttachControl(Me.txtOrderNumber)
            .Item("WorkerID").AttachControl(Me.txtWorkerID)
            .Item("ShopID").AttachControl(Me.txtShopID)
            .Item("VendorID").AttachControl(Me.txtVendorID)
            .Item("OrderNote").AttachControl(Me.txtOrderNote)
        End With
        '-----------------------------------------------------------------------------
        '设置Control的TabIndex
        m_PurchOrderHeaderTbl.AdjustTabIndex(0)
        '-----------------------------------------------------------------------------
        '显示数据
        m_PurchOrderHeaderRecord.SetValuesToControls()
        '---------------------------------------------------------------------------------------------------------------
        Me.grdDetail.ColumnFooters.Visible = True
        '-----------------------------------------------------------------------------
        Me.EndUpdate(False)
    End Sub

    Public Sub FillGrid() Implements IFormEnquiry.FillGrid
        '---------------------------------------------------------------------------------------------------------------
        If m_PurchOrderHeaderTbl Is Nothing Then Exit Sub
        If IsUpdating() Then Exit Sub
        '-----------------------------------------------------------------------------
        With Me.grdDetail
            ' The detail table fills the grid. The footer then gets a label under ProductName, the
            ' summed QtyOrdered, and the LineTotal sum formatted through CFormat.FormatNumber2.
            m_PurchOrderHeaderTbl.PurchOrderDetailTbl.FillGrid(Me.grdDetail, False)
            .ColumnFooters.Text("ProductName") = "合计："
            .ColumnFooters.Text("QtyOrdered") = .Columns.Item("QtyOrdered").CalcTotalVal
            .ColumnFooters.Text("LineTotal") = CFormat.FormatNumber2(.Columns.Item("LineTotal").CalcTotalVal)
        End With
    End Sub

    ''' <summary>
    ''' No extra filter applies, so the result is an empty string whether or not the table is set.
    ''' </summary>
    Public Function GetUserFilterWhere() As String Implements IFormEnquiry.GetUserFilterWhere
        If m_PurchOrderHeaderTbl Is Nothing Then Return ""
        Dim sqlWhere As String = ""

        Return sqlWhere
    End Function

    Public Sub BeginUpdate() Implements IFormEnquiry.BeginUpdate
        m_Updating = True
    End Sub

    ''' <summary>
    ''' The flag is cleared first, so a forced refresh really runs FillGrid instead of stopping at
    ''' its IsUpdating guard.
    ''' </summary>
    Public Sub EndUpdate(Optional ByVal bForceRefresh As Boolean = False) Implements IFormEnquiry.EndUpdate
        m_Updating = False
        If bForceRefresh Then
            FillGrid()
        End If
    End Sub

    Public Function IsUpdating() As Boolean Implements IFormEnquiry.IsUpdating
        Return m_Updating
    End Function

    Private Sub frmPurchOrderEnquiry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form, just like the exit button does.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmPurchOrderEnquiry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        CreateObjects()
        FillGrid()

    End Sub

    Private Sub grdDetail_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grdDetail.CellFormatting
        If Not m_PurchOrderHeaderTbl Is Nothing Then
            Dim field As TField = Nothing
            ' A column named after a detail field that has combo box items holds an integer code,
            ' and the cell shows the matching item text instead. All other columns keep their raw
            ' value.
            If Me.m_PurchOrderHeaderTbl.PurchOrderDetailTbl.Fields.TryGetValue(e.Cell.Column.Name, field) Then
                If field.HasComboBoxFillItems Then
                    e.Value = field.ComboBoxFillItems.GetValue(CInt(e.Value))
                End If
            End If
        End If

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim SelectedRdoIndex As Integer = 0
        Using printOption As New frmPrintOption({"打印常规单据", "打印小票"})
            ' Cancelling the option dialog ends printing before any rows are loaded or any report
            ' is built.
            If printOption.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                SelectedRdoIndex = printOption.SelectedRdoIndex
            Else
                Exit Sub
            End If
        End Using

        ' The report is built from the record, so the rows now in the grid are first loaded into
        ' the record's detail table and marked as modified.
        m_PurchOrderHeaderRecord.PurchOrderDetailTbl.LoadFromGrid(Me.grdDetail, False, lbeRecordState.rsModified)
        Dim rptPurchOrdersEnquiry As New Printing.RptPurchOrder(m_PurchOrderHeaderRecord, True)

        Dim frmRpt As New frmCommonPrint(rptPurchOrdersEnquiry)
        frmRpt.ShowDialog()
        frmRpt.Dispose()

    End Sub


    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        '---------------------------------------------------------------------
        Me.Close()
    End Sub


    ''' <summary>
    ''' The header record cannot be Nothing, because its Table is read here. That table has to be
    ''' set before Load binds the controls.
    ''' </summary>
    Public Sub New(ByVal oPurchOrderHeaderRecord As CPurchOrderHeaderTbl.CPurchOrderHeaderRecord)
        m_PurchOrderHeaderRecord = oPurchOrderHeaderRecord
        m_PurchOrderHeaderTbl = m_PurchOrderHeaderRecord.Table
        ' 此调用是设计器所必需的。
        InitializeComponent()
    End Sub


End Class
