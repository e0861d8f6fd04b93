' Shows sales orders from an injected enquiry in a paged, read-only grid. The navigator control
' drives paging: each page event calls OnFillGrid, which asks the enquiry to fill the grid for the
' given row range, restores the previous selection and then writes column totals into the footers.
' Cell formatting turns integer codes into display text from lookup lists. Double-clicking a row
' opens that row's order in a modal detail dialog.
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio.Enums
Imports beldeLio.lbnCommon
Imports VIPCardLibrary.Sales.Order

Public Class frmNormalOrderEnquiry

    ''' <summary>
    ''' The enquiry's MainTable is read here, before InitializeComponent, so oEnquiry must not be
    ''' Nothing.
    ''' </summary>
    Public Sub New(ByVal oEnquiry As IEnquiryNavigate)
        m_SalesHeaderTbl = Nothing


        m_Enquiry = oEnquiry
        ' This table supplies per-field lookup lists to grd_CellFormatting, which checks it for
        ' Nothing first.
        m_MainTbl = m_Enquiry.MainTable

        InitializeComponent()
    End Sub

    Private m_Enquiry As IEnquiryNavigate
    Private m_MainTbl As TTableBase


    Private m_SalesHeaderTbl As CSalesOrderHeaderTbl

    Private Sub frmNormalOrderEnquiry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmNormalOrderEnquiry_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitNetGrid(Me.grd)

        ' The enquiry is reset with NewEnquiry before the navigator attaches to it.
        m_Enquiry.NewEnquiry()
        Me.CtlDataNavigate1.AttachEnquiry(m_Enquiry, -1)

    End Sub


    ''' <summary>
    ''' Both row-number arguments are ignored, and the navigator's RefreshEnquiry decides what is
    ''' reloaded.
    ''' </summary>
    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)
        Me.CtlDataNavigate1.RefreshEnquiry()
    End Sub

    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)
        Dim nLastRowIndex As Integer

        With Me.grd
            ' The current row is captured before Clear so the selection can be put back after the
            ' refill.
            nLastRowIndex = Me.grd.CurrentRowIndex
            If nLastRowIndex <= 0 Then
                ' At row zero or with no current row, a stored index under the key form name plus
                ' ".NetGrid" is used instead, such as "frmNormalOrderEnquiry.NetGrid".
                nLastRowIndex = CType(g_App.AppService.GlobalValue(Me.Name & ".NetGrid"), Integer)
            End If
            .BeginUpdate()
            .Clear()

            SetGridReadOnly(Me.grd)


            m_Enquiry.FillGrid(Me.grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)

            ' The saved index is applied only if it exists in the new page, which may have fewer
            ' rows than the old one.
            If .RowIsValid(nLastRowIndex) Then
                .CurrentCell = .Cells(nLastRowIndex, 0)
            End If
            .EndUpdate(True)

        End With

        ' Totals are computed after EndUpdate, so they reflect the rows just filled.
        pAddTotal()
    End Sub

    ''' <summary>
    ''' Each footer is written only when its column is present, because the enquiry's columns decide
    ''' which ones the grid has. Each value is the column's CalcTotalVal passed through
    ''' FormatNumber2.
    ''' </summary>
    Private Sub pAddTotal()
        With Me.grd
            .BeginUpdate()
            .ColumnFooters.Visible = True

            If .Columns.Contains("OrderType") Then
                ' The OrderType footer carries the label for the totals row.
                .ColumnFooters("OrderType") = "合计："
            End If

            If .Columns.Contains("TotalAmountDiscount") Then
                .ColumnFooters("TotalAmountDiscount") = CFormat.FormatNumber2(.Columns("TotalAmountDiscount").CalcTotalVal)
            End If

            If .Columns.Contains("StoredValueAmount") Then
                .ColumnFooters("StoredValueAmount") = CFormat.FormatNumber2(.Columns("StoredValueAmount").CalcTotalVal)
            End If

            If .Columns.Contains("StoredScoreQty") Then
                .ColumnFooters("StoredScoreQty") = CFormat.FormatNumber2(.Columns("StoredScoreQty").CalcTotalVal)
            End If

            If .Columns.Contains("StoredValueAmount") Then
                .ColumnFooters("StoredValueAmount") = CFormat.FormatNumber2(.Columns("StoredValueAmount").CalcTotalVal)
            End If

            If .Columns.Contains("StoredScoreQty") Then
                .ColumnFooters("StoredScoreQty") = CFormat.FormatNumber2(.Columns("StoredScoreQty").CalcTotalVal)
            End If

            If .Columns.Contains("MentionMoney") Then
                .ColumnFooters("MentionMoney") = CFormat.FormatNumber2(.Columns("MentionMoney").CalcTotalVal)
            End If


            If .Columns.Contains("Payment_StoredVal") Then
                .ColumnFooters("Payment_StoredVal") = CFormat.FormatNumber2(.Columns("Payment_StoredVal").CalcTotalVal)
            End If

            If .Columns.Contains("Payment_Cash") Then
                .ColumnFooters("Payment_Cash") = CFormat.FormatNumber2(.Columns("Payment_Cash").CalcTotalVal)
            End If

            If .Columns.Contains("Payment_BankCard") Then
                .ColumnFooters("Payment_BankCard") = CFormat.FormatNumber2(.Columns("Payment_BankCard").CalcTotalVal)
            End If


            If .Columns.Contains("Payment_ReplaceMoney") Then
                .ColumnFooters("Payment_ReplaceMoney") = CFormat.FormatNumber2(.Columns("Payment_ReplaceMoney").CalcTotalVal)
            End If

            If .Columns.Contains("Payment_Other") Then
                .ColumnFooters("Payment_Other") = CFormat.FormatNumber2(.Columns("Payment_Other").CalcTotalVal)
            End If


            .EndUpdate(True)
        End With
    End Sub


    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        e.GridRowsPerPage = Me.grd.RowsCountPerPage   '实际一页显示行数
    End Sub


    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        ' The navigator supplies the start and end row numbers of the requested page.
        OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub

    Private Sub grd_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grd.CellDoubleClick
        ' The OrderID column is required because GetSalesOrderHeaderRecord reads the current row's
        ' OrderID.
        If Me.grd.RowIsValid(Me.grd.CurrentRowIndex) AndAlso Me.grd.Columns.Contains("OrderID") Then
            Dim frmOrder As New frmNormalOrderDetail(GetSalesOrderHeaderRecord(), frmNormalOrderDetail.enmViewMode.ViewAll)

            frmOrder.ShowDialog()
            ' ShowDialog blocks until the detail form closes, so disposing it on the next line is
            ' done only after the user finishes.
            frmOrder.Dispose()
        End If
    End Sub

    Private Sub grd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grd.CellFormatting
        Dim oItems As TIntKeyValueList

        ' A system-wide lookup list keyed by column name takes precedence over the main table's
        ' field combo list. If neither applies, the cell value is left unchanged. Both paths
        ' convert the value to Integer first.
        oItems = g_App.GetSysFillItems(e.Cell.Column.Name)
        If Not oItems Is Nothing Then
            e.Value = oItems.GetValue(CType(e.Value, Integer))
        ElseIf Not m_MainTbl Is Nothing Then
            Dim oField As TField = Nothing

            If m_MainTbl.Fields.TryGetValue(e.Cell.Column.Name, oField) Then
                If oField.HasComboBoxFillItems Then
                    e.Value = oField.ComboBoxFillItems.GetValue(CType(e.Value, Integer))
                End If
            End If
        End If
    End Sub

    Private Sub grd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Load

    End Sub



    ''' <summary>The order of the grid's current row (its OrderID column).</summary>
    Private Function GetSalesOrderHeaderRecord() As VIPCardLibrary.Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
        ' The OrderID cell is read as text, converted by TxtToNum and then to Integer before the
        ' header record is fetched.
        Return gGetSalesOrderHeaderRecord(CInt(TxtToNum(CStr(grd.Rows(grd.CurrentRowIndex)("OrderID").Value))))
    End Function
End Class
