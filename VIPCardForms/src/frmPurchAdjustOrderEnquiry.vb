' Shows one adjust order read-only: a header record whose fields appear in text boxes, and its
' detail lines in a grid. The constructor stores the record and its table. On load, CreateObjects
' binds and fills the header controls, then FillGrid loads the detail rows and footer totals.
' While m_Updating is set, FillGrid returns at once. Printing copies the grid rows back into the
' record before the report is built.
Imports VIPCardLibrary.Purchase
Imports VIPCardSharedLib
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUtilities
Imports VIPCardHardwareLib
Imports beldeLio.lbnCommon
Partial Public Class frmPurchAdjustOrderEnquiry
    Implements IFormEnquiry
    ''' <summary>
    ''' Set by BeginUpdate and cleared by EndUpdate; FillGrid skips its work while this is True.
    ''' </summary>
    Private m_Updating As Boolean = False
    Private m_PurchOrderHeaderTbl As CPurchOrderHeaderTbl
    Private m_PurchOrderHeaderRecord As CPurchOrderHeaderTbl.CPurchOrderHeaderRecord
    Public Sub CreateObjects() Implements IFormEnquiry.CreateObjects

        CGridFormat.InitNetGrid(Me.grdDetail)
        Me.Text = "库存调拨单明细"
        ' Any FillGrid call made while the fields are bound returns early; EndUpdate is called
        ' without a forced refresh, so Load must call FillGrid itself.
        Me.BeginUpdate()
        With m_PurchOrderHeaderTbl
            With .Fields
                .Item("OrderDate").AttachControl(txtOrderDate)
                .Item("OrderNumber").AttachControl(txtOrderNumber)
                .Item("WorkerID").AttachControl(txtWorkerID)
                .Item("AdjustOutShopID").AttachControl(txtAdjustOutShopID)
                .Item("AdjustInShopID").AttachControl(txtAdjustInShopID)
                .Item("OrderNote").AttachControl(txtOrderNote)
            End With
            .AdjustTabIndex(0)
        End With
        ' This only reaches the text boxes attached above, so it has to come after the
        ' AttachControl calls.
        m_PurchOrderHeaderRecord.SetValuesToControls()
        grdDetail.ColumnFooters.Visible = True
        Me.EndUpdate()
    End Sub
    Public Sub FillGrid() Implements IFormEnquiry.FillGrid
        If m_PurchOrderHeaderTbl Is Nothing OrElse Me.IsUpdating Then
            Return
        End If
        With Me.grdDetail
            m_PurchOrderHeaderTbl.PurchOrderDetailTbl.FillGrid(Me.grdDetail, False)
            .ColumnFooters.Text("ProductName") = "合计："
            ' Quantities go into the footer as plain CStr text, while line totals go through
            ' FormatNumber2.
            .ColumnFooters.Text("QtyOrdered") = CStr(.Columns("QtyOrdered").CalcTotalVal())
            .ColumnFooters.Text("LineTotal") = CFormat.FormatNumber2(.Columns("LineTotal").CalcTotalVal())
        End With
    End Sub
    ''' <summary>
    ''' Both branches return an empty string, so no extra filter is applied.
    ''' </summary>
    Public Function GetUserFilterWhere() As String Implements IFormEnquiry.GetUserFilterWhere
        If m_PurchOrderHeaderTbl Is Nothing Then
            Return ""
        End If
        Return ""
    End Function
    Public Sub BeginUpdate() Implements IFormEnquiry.BeginUpdate
        m_Updating = True
    End Sub
    Public Sub EndUpdate(Optional ByVal bForceRefresh As Boolean = False) Implements IFormEnquiry.EndUpdate
        m_Updating = False
        If bForceRefresh Then
            FillGrid()
        End If
    End Sub
    Public Function IsUpdating() As Boolean Implements IFormEnquiry.IsUpdating
        Return m_Updating
    End Function

    Private Sub frmPurchAdjustOrderEnquiry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmPurchAdjustOrderEnquiry_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CreateObjects()
        Me.FillGrid()
    End Sub

    Private Sub grdDetail_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grdDetail.CellFormatting
        If Not m_PurchOrderHeaderTbl Is Nothing Then
            Dim oField As TField = Nothing
            ' Only columns whose name matches a detail field are translated; CInt fails if the
            ' cell value isn't numeric.
            If m_PurchOrderHeaderTbl.PurchOrderDetailTbl.Fields.TryGetValue(e.Cell.Column.Name, oField) Then
                If oField.HasComboBoxFillItems() Then
                    e.Value = oField.ComboBoxFillItems.GetValue(CInt(e.Value))
                End If
            End If
        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Reloads the detail table from the grid rows with the added state, so the report prints
        ' what the grid shows.
        m_PurchOrderHeaderRecord.PurchOrderDetailTbl.LoadFromGrid(Me.grdDetail, False, lbeRecordState.rsAdded)
        Dim rWork As New VIPCardForms.Printing.RptPurchAdjustOrder(m_PurchOrderHeaderRecord, True)
        Using oForm As New frmCommonPrint(rWork)
            oForm.ShowDialog()
        End Using
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
    Public Sub New(ByVal oPurchOrderHeaderRecord As CPurchOrderHeaderTbl.CPurchOrderHeaderRecord)
        ' 此调用是设计器所必需的。
        m_PurchOrderHeaderRecord = oPurchOrderHeaderRecord
        ' The record is used before InitializeComponent, so a Nothing argument throws here.
        m_PurchOrderHeaderTbl = m_PurchOrderHeaderRecord.Table
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
    End Sub
End Class
