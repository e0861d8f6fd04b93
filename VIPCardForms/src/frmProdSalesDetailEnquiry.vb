' Shows one product's sales order detail lines in a paged grid. The enquiry object passed to the
' constructor is attached to the navigation control when the form loads. Each page event from that
' control calls OnFillGrid with a row range. OnFillGrid clears the grid, refills it from the
' enquiry and totals the footer columns. Double-clicking a row opens that row's order in a modal
' detail form.
Option Strict On
Imports VIPCardLibrary.Products
Imports VIPCardLibrary.Sales.Order
Imports lbDataAccessHelper
Imports beldeLio

Public Class frmProdSalesDetailEnquiry

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private m_ProdSalesOrderDetailEnquiry As CProdSalesOrderDetailEnquiry
    Private m_SalesHeaderTbl As CSalesOrderHeaderTbl

    ''' <summary>
    ''' The enquiry must not be Nothing, because its ProductRecord is read without a check. The
    ''' product name is appended after InitializeComponent so that it follows the title text the
    ''' designer sets.
    ''' </summary>
    Public Sub New(ByVal oProdSalesOrderDetailEnquiry As CProdSalesOrderDetailEnquiry)
        MyBase.New()
        m_SalesHeaderTbl = Nothing
        m_ProdSalesOrderDetailEnquiry = oProdSalesOrderDetailEnquiry

        InitializeComponent()

        If Not m_ProdSalesOrderDetailEnquiry.ProductRecord Is Nothing Then
            Me.Text = Me.Text & "->" & m_ProdSalesOrderDetailEnquiry.ProductRecord.ProductName
        End If
    End Sub


    Private Sub frmProdSalesDetailEnquiry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmProdSalesDetailEnquiry_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CGridFormat.InitNetGrid(grd)

        ' The enquiry is cast to IEnquiryNavigate, so an enquiry that does not implement that
        ' interface fails here when the form loads.
        CtlDataNavigate1.AttachEnquiry(CType(m_ProdSalesOrderDetailEnquiry, lbnDataAccess.IEnquiryNavigate), 3)
    End Sub

    ''' <summary>
    ''' The Long row bounds are narrowed with CInt, so a bound beyond the Integer range throws and
    ''' is reported by the Catch below.
    ''' </summary>
    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)
        Try
            g_App.DB.BeginTask()
            Dim nRowIndex As Integer
            With grd
                ' Remembers the selected row so it can be reselected after the refill. At index 0
                ' or below, it falls back to the global value stored under the form name plus
                ' ".NetGrid", for example "frmProdSalesDetailEnquiry.NetGrid".
                nRowIndex = grd.CurrentRowIndex
                If nRowIndex <= 0 Then
                    nRowIndex = CInt(g_App.AppService.GlobalValue(Me.Name & ".NetGrid"))
                End If
                .BeginUpdate()
                .Clear()
                CGridFormat.SetGridReadOnly(grd)

                Me.m_ProdSalesOrderDetailEnquiry.FillGrid(grd, CInt(nEnquiryStartRowNbr), CInt(nEnquiryEndRowNbr))
                ' Footers are written only when the enquiry produced a MemberName column. The
                ' QtyOrdered and LineAmountDiscount columns are then expected to exist as well.
                If grd.Columns.Contains("MemberName") Then
                    grd.ColumnFooters.Text("MemberName") = "合计"
                    grd.ColumnFooters.Text("QtyOrdered") = CStr(grd.Columns("QtyOrdered").CalcTotalVal)
                    grd.ColumnFooters.Text("LineAmountDiscount") = CFormat.FormatNumber2(grd.Columns("LineAmountDiscount").CalcTotalVal)
                End If

                ' Reselects the row only if it exists on the new page. For example, index 7 is
                ' dropped when the page holds only 4 rows.
                If .RowIsValid(nRowIndex) Then .CurrentCell = .Cells(nRowIndex, 0)

                .EndUpdate()
            End With
        Catch ex As Exception
            ' Pairs with BeginUpdate when filling fails, so the grid is not left suspended; the
            ' error is shown to the user and not rethrown.
            grd.EndUpdate()
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)

        Finally
            ' Runs on success and on failure, so every BeginTask above has a matching EndTask.
            g_App.DB.EndTask()
        End Try
    End Sub


    ''' <summary>
    ''' Fixes the page size at 10 rows and makes the footers visible before the grid is filled.
    ''' </summary>
    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        If Not grd.ColumnFooters.Visible Then
            grd.ColumnFooters.Visible = True
        End If
        e.GridRowsPerPage = 10
    End Sub

    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub


    Private Sub grd_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grd.CellDoubleClick
        ' Requires a valid current row and an OrderID column. Without them,
        ' GetSalesOrderHeaderRecord would have no order to read.
        If grd.RowIsValid(grd.CurrentRowIndex) AndAlso grd.Columns.Contains("OrderID") Then
            Dim poForm As frmNormalOrderDetail
            poForm = New frmNormalOrderDetail(GetSalesOrderHeaderRecord(), frmNormalOrderDetail.enmViewMode.ViewAll)
            poForm.ShowDialog()
            poForm.Dispose()
        End If
    End Sub


    ''' <summary>
    ''' Replaces integer codes with display text from the lookup list named after the column.
    ''' Columns with no list keep their value, and CInt throws on a value that is not numeric.
    ''' </summary>
    Private Sub grd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grd.CellFormatting
        If Not m_ProdSalesOrderDetailEnquiry Is Nothing Then
            Dim pItms As lbDataAccessHelper.lbnDataAccess.TIntKeyValueList
            pItms = g_App.GetSysFillItems(e.Cell.Column.Name)
            If Not pItms Is Nothing Then
                e.Value = pItms.GetValue(CInt(e.Value))
            End If
        End If
    End Sub


    Private Sub grd_CellPreviewKeyDown(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionPreviewKeyDownArgs) Handles grd.CellPreviewKeyDown
        If e.KeyData = Keys.Escape Then Me.Close()
    End Sub

    Private Sub grd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Load

    End Sub

    ''' <summary>The order of the grid's current row (its OrderID column).</summary>
    Private Function GetSalesOrderHeaderRecord() As VIPCardLibrary.Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
        ' The OrderID text goes through TxtToNum and then CInt before the header record is looked
        ' up.
        Return gGetSalesOrderHeaderRecord(CInt(TxtToNum(CStr(grd.Rows(grd.CurrentRowIndex)("OrderID").Value))))
    End Function
End Class
