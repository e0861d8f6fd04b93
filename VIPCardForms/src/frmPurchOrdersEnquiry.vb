' A purchase-order enquiry screen: the radio buttons (order type), the date range and the shop,
' vendor and worker combos together make a WHERE string, which the header table uses to fill the
' grid with matching orders and footer totals. The flag set by BeginUpdate and cleared by
' EndUpdate stops the change events raised during setup from each reloading the grid.
' CreateObjects must run before FillGrid, so Load calls them in that order. Double-clicking a row
' or pressing Enter opens that order in a modal dialog. Printing copies the grid rows into the
' table and then opens a preview.
Imports VIPCardLibrary
Imports VIPCardLibrary.Purchase
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio
Imports beldeLio.Enums
Imports beldeLio.lbnCommon
Imports lbBasicFunctions_V1
Imports VIPCardHardwareLib

Public Class frmPurchOrdersEnquiry
    Implements IFormEnquiry
    ''' <summary>
    ''' While True, FillGrid does nothing, so the many control events raised in CreateObjects don't
    ''' each trigger a query.
    ''' </summary>
    Private m_Updating As Boolean = False
    Private m_PurchOrderHeaderTbl As CPurchOrderHeaderTbl
    ''' <summary>
    ''' Unsaved record bound to the filter combos; it only carries the chosen IDs, which
    ''' GetUserFilterWhere reads back.
    ''' </summary>
    Private m_PurchOrderHeaderRecord As CPurchOrderHeaderTbl.CPurchOrderHeaderRecord

    Public Sub CreateObjects() Implements IFormEnquiry.CreateObjects
        m_PurchOrderHeaderTbl = New CPurchOrderHeaderTbl(g_App, True)
        CGridFormat.InitNetGrid(Me.grdDetail)
        Call BeginUpdate()
        With m_PurchOrderHeaderTbl.Fields
            ' Each combo gets an extra item with value 0; GetUserFilterWhere adds an ID condition
            ' only when the value is above 0, so choosing this item drops that filter.
            .Item("ShopID").ComboBoxFillItems.Add(0, "*所有店铺", "")
            .Item("ShopID").AttachControl(txtShopID)

            .Item("VendorID").ComboBoxFillItems.Add(0, "*所有供应商", "")
            .Item("VendorID").AttachControl(txtVendorID)

            .Item("WorkerID").ComboBoxFillItems.Add(0, "*所有经办人", "")
            .Item("WorkerID").AttachControl(txtWorkerID)

        End With
        m_PurchOrderHeaderTbl.AdjustTabIndex(0)
        m_PurchOrderHeaderRecord = CType(m_PurchOrderHeaderTbl.NewRecord(lbeRecordState.rsAdded), CPurchOrderHeaderTbl.CPurchOrderHeaderRecord)
        ' Copies the new record's values into the attached combos, so the filters start from the
        ' record's defaults.
        m_PurchOrderHeaderRecord.SetValuesToControls()
        With Me.rdo1
            ' Checking this raises CheckedChanged and calls FillGrid, which is ignored because the
            ' update flag is still set.
            .Checked = True
        End With

        ' The range starts as the last 30 days up to today; its change event also lands inside the
        ' update block.
        Call Me.txtDateRange.Init(CFormat.FormatDate(CFormat.CurrentDate()), (lbeRecentDateRange.LastDays_30))

        grdDetail.ColumnFooters.Visible = True
        ' There is no forced refresh here; the Load handler fills the grid right after this
        ' returns.
        Call EndUpdate()
    End Sub
    Public Sub FillGrid() Implements IFormEnquiry.FillGrid
        ' Control events can arrive before CreateObjects has built the table, so this returns
        ' early when there is no table yet.
        If m_PurchOrderHeaderTbl Is Nothing Then Return
        If IsUpdating() = False Then
            With Me.grdDetail
                ' The filter must be set before the table's FillGrid call, because that call uses
                ' it to query.
                m_PurchOrderHeaderTbl.UserFilterWhere = GetUserFilterWhere()
                m_PurchOrderHeaderTbl.FillGrid(grdDetail, False)

                .ColumnFooters.Text("OrderNumber") = "单据数量："
                ' The row count goes in the ShopID footer cell, beside its label under
                ' OrderNumber; the TotalDue footer holds the column sum.
                .ColumnFooters.Text("ShopID") = .Rows.Count
                .ColumnFooters.Text("OrderDate") = "金额合计："
                .ColumnFooters.Text("TotalDue") = CFormat.FormatNumber2(.Columns("TotalDue").CalcTotalVal)
            End With
        End If
    End Sub
    ''' <summary>
    ''' Starts with the type clause, then ANDs in the date clause and each ID above 0 through
    ''' MergeWhere_And. For example, choosing "orders only" with shop 5 gives the OrderType test,
    ''' the date test and ShopID=5 joined by AND.
    ''' </summary>
    Public Function GetUserFilterWhere() As String Implements IFormEnquiry.GetUserFilterWhere
        If m_PurchOrderHeaderTbl Is Nothing Then Return ""
        Dim sUW As String = ""
        Dim s As String = ""

        ' If no radio button is checked, sUW stays empty and the date clause becomes the first
        ' part.
        If Me.rdo1.Checked = True Then
            sUW = "(OrderType=" & CByte(Enums.lbePurchOrderType.Order) & " or OrderType=" & CByte(Enums.lbePurchOrderType.Returnment) & ")"
        ElseIf Me.rdo2.Checked = True Then
            sUW = "OrderType=" & CByte(Enums.lbePurchOrderType.Order)
        ElseIf Me.rdo3.Checked = True Then
            sUW = "OrderType=" & CByte(Enums.lbePurchOrderType.Returnment)
        End If
        ' Pulls the current combo selections into the record before its IDs are tested below.
        m_PurchOrderHeaderRecord.GetValuesFromControls()
        ' Both ends are adjusted by GetEnquiryStartDate and GetEnquiryEndDate and formatted for
        ' SQL by AddC; BETWEEN includes both ends.
        s = "(OrderDate between " & g_App.DB.AddC(CFormat.GetEnquiryStartDate(txtDateRange.GetStartDate())) & " and " & g_App.DB.AddC(CFormat.GetEnquiryEndDate(txtDateRange.GetEndDate())) & ")"
        sUW = m_PurchOrderHeaderTbl.MergeWhere_And(sUW, s)

        If m_PurchOrderHeaderRecord.ShopID > 0 Then
            s = "ShopID=" & m_PurchOrderHeaderRecord.ShopID
            sUW = m_PurchOrderHeaderTbl.MergeWhere_And(sUW, s)
        End If
        If m_PurchOrderHeaderRecord.VendorID > 0 Then
            s = "VendorID=" & m_PurchOrderHeaderRecord.VendorID
            sUW = m_PurchOrderHeaderTbl.MergeWhere_And(sUW, s)
        End If
        If m_PurchOrderHeaderRecord.WorkerID > 0 Then
            s = "WorkerID=" & m_PurchOrderHeaderRecord.WorkerID
            sUW = m_PurchOrderHeaderTbl.MergeWhere_And(sUW, s)
        End If

        Return sUW
    End Function
    Public Sub BeginUpdate() Implements IFormEnquiry.BeginUpdate
        m_Updating = True
    End Sub
    ''' <summary>
    ''' Clearing the flag alone does not reload the grid; pass True to refill at once.
    ''' </summary>
    Public Sub EndUpdate(Optional ByVal bForceRefresh As Boolean = False) Implements IFormEnquiry.EndUpdate
        m_Updating = False
        If bForceRefresh = True Then Call FillGrid()
    End Sub
    Public Function IsUpdating() As Boolean Implements IFormEnquiry.IsUpdating
        Return m_Updating
    End Function

    Private Sub frmPurchOrdersEnquiry_KeyDown(ByVal sender As Object, ByVal e As system.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = system.Windows.Forms.Keys.Escape Then Me.Close()
    End Sub
    Private Sub frmPurchOrdersEnquiry_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call CreateObjects()
        Call FillGrid()
    End Sub

    Private Sub grdDetail_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grdDetail.CellDoubleClick
        Call pCellDblClick(e.RowIndex)
    End Sub
    ''' <summary>
    ''' Ignores rows that fail RowIsValid. Otherwise it builds a record marked modified from the row
    ''' and makes it the table's current record, then opens it in a dialog owned by this form.
    ''' </summary>
    Private Sub pCellDblClick(ByVal nRowIndex As Integer)
        With grdDetail
            If .RowIsValid(nRowIndex) = False Then Return
            Dim r As CPurchOrderHeaderTbl.CPurchOrderHeaderRecord
            r = CType(m_PurchOrderHeaderTbl.NewRecord(lbeRecordState.rsModified), CPurchOrderHeaderTbl.CPurchOrderHeaderRecord)
            r.GetValuesFromGridRow(.Rows(nRowIndex), False)
            m_PurchOrderHeaderTbl.CurRecord = r

            Dim frm As frmPurchOrderEnquiry = New frmPurchOrderEnquiry(r)
            frm.ShowDialog(Me)
        End With
    End Sub
    Private Sub grdDetail_CellPreviewKeyDown(ByVal sender As Object, ByVal e As lbnCommon.PositionPreviewKeyDownArgs) Handles grdDetail.CellPreviewKeyDown
        If e.KeyData = System.Windows.Forms.Keys.Enter Then
            ' Enter does the same as a double-click; the argument is cast to PositionEventArgs to
            ' get the row index.
            Call pCellDblClick(CType(e, PositionEventArgs).RowIndex)
        End If
    End Sub
    ''' <summary>
    ''' In columns backed by a field that has fill items, the stored numeric ID is shown as that
    ''' item's text; other columns keep their raw values.
    ''' </summary>
    Private Sub grdDetail_CellFormatting(ByVal sender As Object, ByVal e As NetGridCellFormattingArgs) Handles grdDetail.CellFormatting
        If m_PurchOrderHeaderTbl IsNot Nothing Then
            Dim f As TField = Nothing
            If m_PurchOrderHeaderTbl.Fields.TryGetValue(e.Cell.Column.Name, f) = True Then
                If f.HasComboBoxFillItems = True Then
                    e.Value = f.ComboBoxFillItems.GetValue(CType(e.Value, Integer))
                End If
            End If
        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim rpt As New Printing.RptPurchOrdersEnquiry(m_PurchOrderHeaderTbl, Me)
        ' The grid's rows are loaded into the table before the preview, so the report gets the
        ' rows the grid shows.
        m_PurchOrderHeaderTbl.LoadFromGrid(grdDetail, False, lbeRecordState.rsModified)
        Dim frm As frmCommonPrint = New frmCommonPrint(rpt)
        Call frm.ShowDialog()
    End Sub
    Private Sub btnEnquiry_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEnquiry.Click
        Call FillGrid()
    End Sub
    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Call Me.Close()
    End Sub

    Private Sub rdo1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdo1.CheckedChanged
        Call FillGrid()
    End Sub
    Private Sub rdo2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdo2.CheckedChanged
        Call FillGrid()
    End Sub
    Private Sub rdo3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdo3.CheckedChanged
        Call FillGrid()
    End Sub
    Private Sub txtOrderDateStart_EditorValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call FillGrid()
    End Sub
    Private Sub txtOrderDateEnd_EditorValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call FillGrid()
    End Sub
    Private Sub txtShopID_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtShopID.EditorSelectedIndexChanged
        Call FillGrid()
    End Sub
    Private Sub txtVendorID_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVendorID.EditorSelectedIndexChanged
        Call FillGrid()
    End Sub
    Private Sub txtWorkerID_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWorkerID.EditorSelectedIndexChanged
        Call FillGrid()
    End Sub
    ''' <summary>
    ''' Any change to the date range runs the query again right away.
    ''' </summary>
    Private Sub txtDateRange_DateRangeChanged(ByVal dStartDate As System.DateTime, ByVal dEndDate As System.DateTime) Handles txtDateRange.DateRangeChanged
        Call FillGrid()
    End Sub
End Class
