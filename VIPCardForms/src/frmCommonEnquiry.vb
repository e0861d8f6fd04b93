' Shows a paged, read-only enquiry grid driven by the IEnquiryNavigate passed to the constructor.
' On load the enquiry is reset and attached to the navigation control. That control asks the form
' for its page size and raises page events, and each event refills the grid through the enquiry,
' restores the selected row and recomputes footer totals. Cell text is mapped through lookup
' lists, and double-clicking a row that has an OrderID column opens that order's detail view.
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardForms.VIPCardControlLibrary.UI
Imports beldeLio

Partial Public Class frmCommonEnquiry

    Private m_Enquiry As IEnquiryNavigate
    Private m_MainTbl As TTableBase

    Dim m_SalesHeaderTbl As VIPCardLibrary.Sales.Order.CSalesOrderHeaderTbl = Nothing
    ''' <summary>
    ''' The enquiry must not be Nothing, because its MainTable is read right away and kept for cell
    ''' formatting.
    ''' </summary>
    Public Sub New(ByVal oEnquiry As IEnquiryNavigate)

        m_Enquiry = oEnquiry
        m_MainTbl = oEnquiry.MainTable

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
    End Sub


    Private Sub frmCommonEnquiry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmCommonEnquiry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        VIPCardLibrary.CGridFormat.InitNetGrid(grd)

        m_Enquiry.NewEnquiry()
        ' The navigation control then drives paging by raising EnquiryGridRowsPerPage and
        ' EnquiryPageEvent, which this form handles.
        CtlDataNavigate1.AttachEnquiry(m_Enquiry, -1)
    End Sub
    ''' <summary>
    ''' Both row-range arguments are ignored; the range is left to the navigation control's
    ''' RefreshEnquiry.
    ''' </summary>
    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)

        CtlDataNavigate1.RefreshEnquiry()
    End Sub
    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)
        With grd
            Dim nKeepRowIndex = .CurrentRowIndex

            ' Row 0 counts as no selection just like a negative index, so the index stored under
            ' the form name plus ".NetGrid" is used instead.
            If nKeepRowIndex <= 0 Then
                nKeepRowIndex = g_App.AppService.GlobalValue(Me.Name & ".NetGrid")
            End If

            ' Clearing, making the grid read-only, filling and setting totals all happen inside
            ' BeginUpdate/EndUpdate.
            .BeginUpdate()

            .Clear()
            VIPCardLibrary.CGridFormat.SetGridReadOnly(grd)
            m_Enquiry.FillGrid(grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)

            ' The kept row is only reselected if it still exists after the refill, so a shorter
            ' page leaves no selection.
            If .RowIsValid(nKeepRowIndex) Then .CurrentCell = .Cells(nKeepRowIndex, 0)

            OnCalcTotal()
            .EndUpdate(True)
        End With
    End Sub
    ''' <summary>
    ''' Does nothing when the list is Nothing or empty, and skips names that are not grid columns.
    ''' For example, with {"Name","Amount"} the Name footer gets the label and the Amount footer
    ''' gets the column total, formatted with the column's TextFormat if one is set.
    ''' </summary>
    Private Sub OnCalcTotal()
        With grd
            Dim enqField As List(Of String) = m_Enquiry.GetNeedTotalFieldList
            If Not enqField Is Nothing Then
                Dim fieldName As String = ""
                If enqField.Count > 0 Then
                    .ColumnFooters.Visible = True
                    For i As Integer = 0 To enqField.Count - 1
                        fieldName = enqField(i)
                        If .Columns.Contains(fieldName) Then
                            If i = 0 Then
                                .ColumnFooters.Text(fieldName) = "合计："
                            Else
                                If Len(.Columns(fieldName).TextFormat) > 0 Then
                                    .ColumnFooters.Text(fieldName) = Format(.Columns(fieldName).CalcTotalVal, .Columns(fieldName).TextFormat)
                                Else
                                    .ColumnFooters.Text(fieldName) = .Columns(fieldName).CalcTotalVal
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        End With
    End Sub
    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        ' The page size is however many rows the grid shows per page.
        e.GridRowsPerPage = grd.RowsCountPerPage
    End Sub
    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub
    Private Sub grd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grd.CellFormatting
        ' A system fill list for the column takes priority over the main table field's combo-box
        ' items. Values in columns with neither are left unchanged.
        Dim ilist = g_App.GetSysFillItems(e.Cell.Column.Name)
        If Not ilist Is Nothing Then
            e.Value = ilist.GetValue(e.Value)
        ElseIf Not Me.m_MainTbl Is Nothing Then
            Dim lField As TField = Nothing
            If Me.m_MainTbl.Fields.TryGetValue(e.Cell.Column.Name, lField) Then
                If lField.HasComboBoxFillItems Then
                    e.Value = lField.ComboBoxFillItems.GetValue(e.Value)
                End If
            End If
        End If

    End Sub
    Private Sub grd_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grd.CellDoubleClick
        If grd.RowIsValid(grd.CurrentRowIndex) AndAlso grd.Columns.Contains("OrderID") Then
            Using frm As New frmNormalOrderDetail(Me.GetSalesOrderHeaderRecord(), frmNormalOrderDetail.enmViewMode.ViewAll)
                frm.ShowDialog()
            End Using
        End If
    End Sub

    Private Sub grd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Load

    End Sub

    ''' <summary>The order of the grid's current row (its OrderID column).</summary>
    Private Function GetSalesOrderHeaderRecord() As VIPCardLibrary.Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
        ' Reads the OrderID cell text, converts it with TxtToNum and then CInt, and looks up the
        ' order by that number.
        Return gGetSalesOrderHeaderRecord(CInt(TxtToNum(CStr(grd.Rows(grd.CurrentRowIndex)("OrderID").Value))))
    End Function
End Class
