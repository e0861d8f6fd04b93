' Runs a two-tab screen for vendor payments: the first tab lists vendors with their pay amounts,
' and the second shows one vendor's payment records. A vendor is picked by double-click, by Enter
' on the vendor grid or by the vendor combo, and each of these goes through pCreateVendorPay.
' pCreateVendorPay loads the vendor into the controls, filters and fills grdPay, totals it and
' switches to the second tab. Paging from CtlDataNavigate1 refills grdPay through OnFillGrid. The
' m_BeginUpdating flag stops the vendor combo from starting a second load while one is running.
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio
Imports beldeLio.lbnCommon
Imports VIPCardLibrary

Public Class frmPurchPays

    ''' <summary>
    ''' Drives the vendor list in grd, and owns the VendorID and PayAmount controls once Load
    ''' attaches them.
    ''' </summary>
    Private m_VendorPayEnquiryTbl As Purchase.CVendorPayEnquiryTbl
    ''' <summary>
    ''' Stays Nothing until a vendor is first loaded, and btnPay_Click refuses to run while it is
    ''' Nothing.
    ''' </summary>
    Private m_CurVendorRecord As Purchase.CVendorTbl.CVendorRecord = Nothing
    Private m_PurchPayTbl As Purchase.CPurchPayTbl
    ''' <summary>
    ''' True only inside pCreateVendorPay, so combo changes made by SetValuesToControls are ignored
    ''' by txtVendorID_EditorSelectedIndexChanged.
    ''' </summary>
    Private m_BeginUpdating As Boolean = False

    Public Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
    End Sub

    Private Sub frmPurchPays_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_VendorPayEnquiryTbl = New Purchase.CVendorPayEnquiryTbl(g_App, VIPCardLibrary.Enums.lbeVendorType.Normal)
        m_PurchPayTbl = New Purchase.CPurchPayTbl(g_App, True)

        ' Init Grids
        CGridFormat.InitNetGrid(Me.grd)
        CGridFormat.InitNetGrid(Me.grdPay)

        ' Load Vendors
        pLoadVendors()

        With m_VendorPayEnquiryTbl.Fields
            .Item("VendorID").ComboBoxFillItems.AddFrom(m_VendorPayEnquiryTbl.VerdorComboBoxFillItems(False), True)
            .Item("VendorID").AttachControl(Me.txtVendorID)
            .Item("PayAmount").AttachControl(Me.txtPayAmount)
            ' Copies the vendor names into the payment table as well, so grdPay shows names and
            ' txtVendorID can turn a name back into an ID.
            m_PurchPayTbl.Fields.Item("VendorID").ComboBoxFillItems.AddFrom(.Item("VendorID").ComboBoxFillItems, True)
        End With
        ' grdPay shows 结款方式 by name (as the paying screens name them: 下单支付, 退还货款, 付款).
        With m_PurchPayTbl.Fields.Item("PayType").ComboBoxFillItems
            .Add(VIPCardLibrary.Enums.lbePurchPayType.eCash, "下单支付")
            .Add(VIPCardLibrary.Enums.lbePurchPayType.ddicPurchCashPayout, "退还货款")
            .Add(VIPCardLibrary.Enums.lbePurchPayType.VendorPay, "付款")
        End With

        m_VendorPayEnquiryTbl.AdjustTabIndex(0)
    End Sub

    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)
        m_PurchPayTbl.FillGrid(Me.grdPay, nEnquiryStartRowNbr, nEnquiryEndRowNbr)
    End Sub

    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)
        Dim nCursor As Integer
        With grdPay
            ' save curr row before fill grid
            nCursor = grdPay.CurrentRowIndex
            ' A row index of 0 or below is treated as no usable position, so the row is taken from
            ' the app-wide value stored under this form's name plus ".NetGrid".
            If nCursor <= 0 Then
                nCursor = CType(g_App.AppService.GlobalValue(Me.Name & ".NetGrid"), Integer)
            End If

            .BeginUpdate()
            .Clear()
            m_PurchPayTbl.FillGrid(Me.grdPay, nEnquiryStartRowNbr, nEnquiryEndRowNbr)
            ' restore the nCursor
            If .RowIsValid(nCursor) Then
                .CurrentCell = .Cells(nCursor, 0)
            End If

            ' Totals are recalculated on every page fill, so the footers cover only the rows
            ' currently in grdPay.
            pCalcPayTotal()

            .EndUpdate(True)
        End With
    End Sub

    Private Sub pLoadVendors()
        ' The current row is saved before FillGrid replaces the rows, then restored below if that
        ' index is still valid.
        Dim nCursor As Integer = grd.CurrentRowIndex

        m_VendorPayEnquiryTbl.FillGrid(grd, False)

        grd.BeginUpdate()
        grd.ColumnFooters.Visible = True
        grd.Columns.Item("VendorName").FooterText = "合计"
        ' The footer is the plain sum of the PayAmount column, with no sign handling, unlike the
        ' total in grdPay.
        grd.Columns.Item("PayAmount").FooterText = CStr(grd.Columns.Item("PayAmount").CalcTotalVal)

        ' restore the nCursor
        If grd.RowIsValid(nCursor) Then
            grd.CurrentRowIndex = nCursor
        End If
        grd.EndUpdate(True)
    End Sub

    Private Sub pCreateVendorPay(ByVal nVendorID As Integer)
        Try
            m_BeginUpdating = True

            ' Record Vendor
            m_CurVendorRecord = CType(m_VendorPayEnquiryTbl.NewRecord(lbeRecordState.rsModified), Purchase.CVendorTbl.CVendorRecord)
            m_CurVendorRecord.VendorID = nVendorID
            m_CurVendorRecord.GetDetail()
            m_CurVendorRecord.SetValuesToControls()

            ' Fill Grid
            m_PurchPayTbl.UserFilterWhere = "VendorID=" & nVendorID

            ' Binds the navigator to the payment table, so its page events later come back through
            ' OnFillGrid.
            Me.CtlDataNavigate1.AttachEnquiry(Me.m_PurchPayTbl, -1)
            m_PurchPayTbl.FillGrid(Me.grdPay, False)

            ' Calc Total
            pCalcPayTotal()

        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            ' Reset in Finally so an exception cannot leave the combo handler blocked for good.
            m_BeginUpdating = False
        End Try

        ' Runs after the Try block, so the second tab is shown even when loading failed and the
        ' error box was displayed.
        If Not TabControl1.SelectedTab Is Me.TabPage2 Then
            TabControl1.SelectedTab = Me.TabPage2
        End If
    End Sub

    Private Sub pCalcPayTotal()
        With grdPay
            ' A refund from the vendor (退还货款) counts against the payments, as in the vendor's balance.
            Dim dPay As Double = 0
            For i As Integer = 0 To .Rows.UBound
                ' Example: a VendorPay row of 100, a ddicPurchCashPayout row of 30 and an eCash
                ' row of 50 give 100 - 30 + 50 = 120.
                dPay += If(CInt(.Rows(i)("PayType").Value) = VIPCardLibrary.Enums.lbePurchPayType.ddicPurchCashPayout, -1, 1) * .Rows(i)("PayAmount").NumericValue
            Next
            .BeginUpdate()
            .ColumnFooters.Visible = True
            .ColumnFooters.Text("VendorID") = "合计："
            .ColumnFooters.Text("PayAmount") = CFormat.FormatNumber2(dPay)
            ' The adjust and total columns are summed as they stand, without the refund sign used
            ' for PayAmount.
            .ColumnFooters.Text("AdjustAmount") = CFormat.FormatNumber2(.Columns.Item("AdjustAmount").CalcTotalVal)
            .ColumnFooters.Text("TotalPayAmount") = CFormat.FormatNumber2(.Columns.Item("TotalPayAmount").CalcTotalVal)
            .EndUpdate(True)
        End With
    End Sub

    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        With Me.grdPay
            e.GridRowsPerPage = .RowsCountPerPage - IIf(.ColumnFooters.Visible, 0, 0)
        End With
    End Sub
    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        Call Me.OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' Clearing the name filter before searching reloads the full vendor list.
        txtVendorName.EditorValue = ""
        btnFind_Click(sender, e)
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        If Len(txtVendorName.EditorValue) > 0 Then
            ' Filters vendors by name, using the LIKE operand that AddNCLike builds from the typed
            ' text.
            m_VendorPayEnquiryTbl.UserFilterWhere = "VendorName like " & g_App.DB.AddNCLike(CType(txtVendorName.EditorValue, String))
        Else
            m_VendorPayEnquiryTbl.UserFilterWhere = ""
        End If
        pLoadVendors()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim print As New VIPCardForms.Printing.Purch.RptPurchPays(m_VendorPayEnquiryTbl, Me)
        ' Loads the displayed vendor rows into the table that the report was built on, before the
        ' print dialog opens.
        m_VendorPayEnquiryTbl.LoadFromGrid(grd, False, lbeRecordState.rsModified)
        Dim f As New frmCommonPrint(print)
        f.ShowDialog()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnPay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPay.Click
        If m_CurVendorRecord Is Nothing Then
            MsgBox("请选择供应商！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Exit Sub
        End If

        ' insert vendor pay record
        Dim rec As Purchase.CPurchPayTbl.CPurchPayRecord = CType(m_PurchPayTbl.NewRecord(lbeRecordState.rsAdded), Purchase.CPurchPayTbl.CPurchPayRecord)
        rec.VendorID = m_CurVendorRecord.VendorID

        Dim frm As New VIPCardForms.frmPurchPay(m_CurVendorRecord, rec)
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' On OK the vendor is reloaded, so grdPay and its totals include the new payment.
            pCreateVendorPay(rec.VendorID)
        End If
    End Sub

    Private Sub btnExit2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit2.Click
        Me.Close()
    End Sub

    Private Sub btnPrint2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint2.Click
        Dim print As New VIPCardForms.Printing.Purch.RptPurchPay(m_PurchPayTbl, Me)
        ' Same pattern as btnPrint_Click, but for the rows shown in grdPay and the single-vendor
        ' payment report.
        m_PurchPayTbl.LoadFromGrid(grdPay, False, lbeRecordState.rsModified)
        Dim f As New frmCommonPrint(print)
        f.ShowDialog()
    End Sub

    Private Sub grd_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grd.CellDoubleClick
        If grd.RowIsValid(e.RowIndex) Then
            ' The VendorID cell is read as text and converted with TxtToNum before CInt turns it
            ' into an integer.
            Dim nVendorID As Integer = CInt(mdlFuncs.TxtToNum(CType(grd.Rows(e.RowIndex).Item("VendorID").Value, String)))
            pCreateVendorPay(nVendorID)
        End If
    End Sub

    Private Sub grd_CellPreviewKeyDown(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionPreviewKeyDownArgs) Handles grd.CellPreviewKeyDown
        ' Runs only for Enter on a valid row.
        If e.KeyData = Keys.Enter AndAlso grd.RowIsValid(e.RowIndex) Then
            Dim nVendorID As Integer = CInt(mdlFuncs.TxtToNum(CType(grd.Rows(e.RowIndex).Item("VendorID").Value, String)))
            pCreateVendorPay(nVendorID)
        End If
    End Sub

    Private Sub grd_CellFormatting(ByVal sender As Object, ByVal e As NetGridCellFormattingArgs) Handles grd.CellFormatting
        If Not m_VendorPayEnquiryTbl Is Nothing Then
            Dim field As TField = Nothing
            If m_VendorPayEnquiryTbl.Fields.TryGetValue(e.Cell.Column.Name, field) Then
                If field.HasComboBoxFillItems Then
                    ' Any column whose field has fill items shows the display text for the stored
                    ' integer key instead of the raw value.
                    e.Value = field.ComboBoxFillItems.GetValue(CType(e.Value, Integer))
                End If
            End If
        End If
    End Sub

    Private Sub grdPay_CellFormatting(ByVal sender As Object, ByVal e As NetGridCellFormattingArgs) Handles grdPay.CellFormatting
        If Not m_PurchPayTbl Is Nothing Then
            Dim field As TField = Nothing
            If m_PurchPayTbl.Fields.TryGetValue(e.Cell.Column.Name, field) Then
                If field.HasComboBoxFillItems Then
                    ' Shows vendor names and the PayType names added in Load instead of their
                    ' numeric keys.
                    e.Value = field.ComboBoxFillItems.GetValue(CType(e.Value, Integer))
                End If
            End If
        End If
    End Sub

    Private Sub txtVendorID_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtVendorID.EditorSelectedIndexChanged
        ' Skips changes caused by pCreateVendorPay itself, which would otherwise start the load
        ' again.
        If m_BeginUpdating Then Exit Sub
        ' Turns the selected vendor name back into its ID, using the items copied from the vendor
        ' table.
        Dim nVendorID As Integer = m_PurchPayTbl.Fields.Item("VendorID").ComboBoxFillItems.GetKey(CType(txtVendorID.EditorValue, String))
        pCreateVendorPay(nVendorID)
    End Sub

    Private Sub txtVendorName_EditorKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVendorName.EditorKeyDown
        If e.KeyCode = Keys.Enter Then
            ' Passes Nothing as the event args, which btnFind_Click does not read.
            btnFind_Click(sender, Nothing)
        End If
    End Sub
End Class
