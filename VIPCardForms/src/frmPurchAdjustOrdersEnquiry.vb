' Lists purchase adjustment orders, each with an out shop and an in shop, in a grid that can be
' filtered by date range, out shop, in shop and order number. On Load, CreateObjects binds the
' table's fields to the filter controls and sets their starting values inside
' BeginUpdate/EndUpdate. FillGrid is then called; it builds a WHERE clause through
' GetUserFilterWhere, fills the grid and writes the footer totals. Filter changes, the Enquiry
' button and Enter in the order number box refill the grid. Double-click or Enter on a row opens a
' detail dialog, and Print hands the table and this form to a report.
Imports System.Drawing.Printing
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDrawEngine_2.lbnDrawEngine
Imports beldeLio.lbnCommon
Imports VIPCardLibrary
Imports VIPCardLibrary.TPrintUtilities
Imports VIPCardLibrary.Purchase
Imports VIPCardLibrary.Purchase.CPurchOrderHeaderTbl
Imports VIPCardLibrary.CFormat
Imports VIPCardForms.Printing

Public Class frmPurchAdjustOrdersEnquiry
    Implements IFormEnquiry '定义接口

#Region " Constructor "
#End Region 'Constructor

#Region " Windows Form Designer generated code "
#End Region 'Windows Form Designer generated code

#Region " Functions & Subs "

    ''' <summary>
    ''' Set by BeginUpdate and cleared by EndUpdate; while it is True, FillGrid returns at once, so
    ''' control events raised during setup do not run a query.
    ''' </summary>
    Private m_Updating As Boolean = False
    ''' <summary>
    ''' Stays Nothing until CreateObjects runs, which is why FillGrid, GetUserFilterWhere and
    ''' CellFormatting check it first.
    ''' </summary>
    Private m_PurchOrderHeaderTbl As CPurchOrderHeaderTbl
    ''' <summary>
    ''' Holds the values of the filter controls; GetUserFilterWhere reads them back through
    ''' GetValuesFromControls.
    ''' </summary>
    Private m_PurchOrderHeaderRecord As CPurchOrderHeaderRecord

    ''' <summary>
    ''' 创建各种需要的对象实体，以及scheme/grid的格式替换，内存替换等。
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CreateObjects() Implements IFormEnquiry.CreateObjects
        m_PurchOrderHeaderTbl = New CPurchOrderHeaderTbl(g_App, True)

        'grid format
        CGridFormat.InitNetGrid(grdDetail)

        Me.Text = "调拨单查询"

        ' Binding controls and setting their values can fire change events, and the IsUpdating
        ' guard keeps those events from querying a half-built table.
        BeginUpdate()
        With m_PurchOrderHeaderTbl.Fields
            ' Key 0 means no shop filter, because GetUserFilterWhere adds a shop condition only
            ' for IDs above 0.
            .Item("AdjustOutShopID").ComboBoxFillItems.Add(0, "所有店铺", "")
            .Item("AdjustOutShopID").AttachControl(txtAdjustOutShopID) '对应控件

            .Item("AdjustInShopID").ComboBoxFillItems.Add(0, "所有店铺", "")
            .Item("AdjustInShopID").AttachControl(txtAdjustInShopID) '对应控件

            .Item("OrderNumber").AttachControl(txtOrderNumber) '对应控件


            .Item("ShopID").ShowInGrid = False
            .Item("VendorID").ShowInGrid = False
            .Item("AdjustOutShopID").ShowInGrid = True
            .Item("AdjustInShopID").ShowInGrid = True
        End With
        m_PurchOrderHeaderTbl.AdjustTabIndex(0) '调整控件tabindex
        ' A blank record with state rsUnknown is pushed to the controls to give them their
        ' starting values.
        m_PurchOrderHeaderRecord = m_PurchOrderHeaderTbl.NewRecord(lbeRecordState.rsUnknown)
        m_PurchOrderHeaderRecord.SetValuesToControls()


        txtOrderNumber.EditorValue = ""
        ' The date range starts as this month; FillGrid later reads its start and end dates.
        txtDateRange.Init(m_PurchOrderHeaderRecord.OrderDate, lbeRecentDateRange.ThisMonth)

        grdDetail.ColumnFooters.Visible = True

        ' Passing False clears the flag without refilling, because the Load handler calls FillGrid
        ' itself right afterwards.
        EndUpdate(False)
    End Sub

    ''' <summary>
    ''' 刷新数据集
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub FillGrid() Implements IFormEnquiry.FillGrid
        '刷新数据集
        If m_PurchOrderHeaderTbl Is Nothing Then Exit Sub
        If IsUpdating() Then Exit Sub

        With grdDetail

            ' The filter has to be set on the table before its FillGrid runs the query.
            m_PurchOrderHeaderTbl.UserFilterWhere = GetUserFilterWhere()
            m_PurchOrderHeaderTbl.FillGrid(grdDetail, False)

            '统计
            .ColumnFooters.Text("OrderNumber") = "单据数量："
            ' The count goes under AdjustOutShopID with its label under OrderNumber, so 12 loaded
            ' rows show the label followed by 12.
            .ColumnFooters.Text("AdjustOutShopID") = CStr(.Rows.Count)

            .ColumnFooters.Text("OrderDate") = "金额合计："
            ' CalcTotalVal sums TotalDue over the rows now in the grid, so the total follows the
            ' current filter.
            .ColumnFooters.Text("TotalDue") = FormatNumber2(.Columns("TotalDue").CalcTotalVal)

        End With
    End Sub

    Public Function GetUserFilterWhere() As String Implements IFormEnquiry.GetUserFilterWhere
        If m_PurchOrderHeaderTbl Is Nothing Then Return ""

        Dim sWhere As String, sExtra As String

        sWhere = ""
        sExtra = ""

        ' Every clause starts from the adjustment order type; later conditions are ANDed on
        ' through MergeWhere_And.
        sWhere = "OrderType=" & CByte(lbePurchOrderType.PurchaseAdjustmentOrder)
        ' Copies the current control selections into the record before the shop and order number
        ' checks read them.
        m_PurchOrderHeaderRecord.GetValuesFromControls()

        ' Both bounds pass through GetEnquiryStartDate/GetEnquiryEndDate and DB.AddC before they
        ' go into the BETWEEN condition.
        sExtra = "(OrderDate between " & g_App.DB.AddC(GetEnquiryStartDate(txtDateRange.GetStartDate)) & " and " & g_App.DB.AddC(GetEnquiryEndDate(txtDateRange.GetEndDate)) & ")"
        sWhere = m_PurchOrderHeaderTbl.MergeWhere_And(sWhere, sExtra)

        If m_PurchOrderHeaderRecord.AdjustOutShopID > 0 Then
            sExtra = "AdjustOutShopID=" & CStr(m_PurchOrderHeaderRecord.AdjustOutShopID)
            sWhere = m_PurchOrderHeaderTbl.MergeWhere_And(sWhere, sExtra)
        End If

        If m_PurchOrderHeaderRecord.AdjustInShopID > 0 Then
            sExtra = "AdjustInShopID=" & CStr(m_PurchOrderHeaderRecord.AdjustInShopID)
            sWhere = m_PurchOrderHeaderTbl.MergeWhere_And(sWhere, sExtra)
        End If

        ' A positive number replaces the whole clause instead of merging, so 1005 gives just
        ' "OrderNumber=1005", and type, dates and shops are not applied.
        If m_PurchOrderHeaderRecord.OrderNumber > 0 Then
            sExtra = "OrderNumber=" & CStr(m_PurchOrderHeaderRecord.OrderNumber)
            sWhere = sExtra
        End If

        Return sWhere
    End Function

    Public Sub BeginUpdate() Implements IFormEnquiry.BeginUpdate
        m_Updating = True
    End Sub

    ''' <summary>
    ''' With bForceRefresh True, the grid is refilled right after the flag is cleared.
    ''' </summary>
    Public Sub EndUpdate(Optional ByVal bForceRefresh As Boolean = False) Implements IFormEnquiry.EndUpdate
        m_Updating = False
        If bForceRefresh Then FillGrid()
    End Sub

    Public Function IsUpdating() As Boolean Implements IFormEnquiry.IsUpdating
        Return m_Updating
    End Function

#End Region 'Functions & Subs

    Private Sub frmPurchAdjustOrdersEnquiry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmPurchAdjustOrdersEnquiry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        '初始化窗体
        Call CreateObjects()

        'grid prepare data
        Call FillGrid()
    End Sub

    Private Sub grdDetail_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grdDetail.CellDoubleClick
        pCellDblClick(e.RowIndex)
    End Sub

    Private Sub pCellDblClick(ByVal nRowIndex As Integer)
        With grdDetail
            ' Ignores indexes that are not a valid data row.
            If Not .RowIsValid(nRowIndex) Then Exit Sub

            '获得 SQL 语句对应的 record 对象，及 grid 行内容。
            Dim record As CPurchOrderHeaderRecord = m_PurchOrderHeaderTbl.NewRecord(lbeRecordState.rsModified)
            ' The rsModified record is filled from the row's cells and made the table's CurRecord
            ' before the detail dialog opens modally with it.
            record.GetValuesFromGridRow(.Rows(nRowIndex), False)
            m_PurchOrderHeaderTbl.CurRecord = record
            Dim frm As New frmPurchAdjustOrderEnquiry(record)
            frm.ShowDialog(Me)
        End With
    End Sub

    Private Sub grdDetail_CellPreviewKeyDown(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionPreviewKeyDownArgs) Handles grdDetail.CellPreviewKeyDown
        ' Enter on a cell works the same as a double-click.
        If e.KeyData = Keys.Enter Then
            pCellDblClick(e.RowIndex)
        End If
    End Sub

    Private Sub grdDetail_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grdDetail.CellFormatting
        If Not m_PurchOrderHeaderTbl Is Nothing Then
            Dim field As TField = Nothing
            ' For columns named after a field with combo items, the grid shows the item text for
            ' the stored integer key instead of the key.
            If m_PurchOrderHeaderTbl.Fields.TryGetValue(e.Cell.Column.Name, field) Then
                If field.HasComboBoxFillItems Then
                    e.Value = field.ComboBoxFillItems.GetValue(CInt(e.Value))

                End If
            End If
        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' The report gets the table and this form, and the common print dialog then shows it.
        Dim Document As New RptPurchAdjustOrdersEnquiry(m_PurchOrderHeaderTbl, Me)
        Dim frm As New frmCommonPrint(Document)
        frm.ShowDialog()

    End Sub

    Private Sub btnEnquiry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnquiry.Click
        FillGrid()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub txtOrderDateStart_EditorValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        FillGrid()
    End Sub
    Private Sub txtOrderDateEnd_EditorValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        FillGrid()
    End Sub

    ''' <summary>
    ''' A shop selection change refills the grid at once.
    ''' </summary>
    Private Sub txtAdjustOutShopID_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAdjustOutShopID.EditorSelectedIndexChanged
        Call FillGrid()
    End Sub

    Private Sub txtAdjustInShopID_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAdjustInShopID.EditorSelectedIndexChanged
        Call FillGrid()
    End Sub

    ''' <summary>
    ''' The order number filter is applied only on Enter, not on each keystroke.
    ''' </summary>
    Private Sub txtOrderNumber_EditorKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOrderNumber.EditorKeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            FillGrid()
        End If
    End Sub

    ''' <summary>
    ''' A date range change refills the grid with the new bounds.
    ''' </summary>
    Private Sub txtDateRange_DateRangeChanged(ByVal dStartDate As Date, ByVal dEndDate As Date) Handles txtDateRange.DateRangeChanged
        FillGrid()
    End Sub
End Class
