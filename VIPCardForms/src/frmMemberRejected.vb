' Lets a member return goods from earlier consumption orders. The member's orders are listed page
' by page in grdOrderHead through a navigator-driven enquiry. Entering an order row loads that
' order's returnable lines into grdDetail, where the user ticks lines and types return quantities.
' Checkout turns those lines into a return order (OnUpdateOrderData), runs it through a payment
' dialog, logs it, may message the member, and then either locks the form for printing or resets
' it. m_MemberRecord, m_RefSalesOrderHRecord and m_OrdHeaderFormula are shared across these steps,
' and the print and message steps read whatever return order was built last.
Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUtilities

Imports VIPCardLibrary
Imports VIPCardLibrary.Sales.Order
Imports VIPCardLibrary.Formulas
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Products
Imports VIPCardLibrary.Sys
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sys.Msg
Imports beldeLio

''' <summary>
''' Acts as the enquiry host for CtlDataNavigate1: the navigator asks for a page size, raises page
''' events that refill grdOrderHead, and the interface members hand back the header grid and table.
''' </summary>
Public Class frmMemberRejected
    Implements INetGridEnquiry, IEnquiryForm

    ''' <summary>
    ''' Passed as the function key when the member message is sent after a return.
    ''' </summary>
    Public Const C_FuncKey As String = "opMemberRejected"

    ''' <summary>
    ''' Product table used in OnUpdateOrderData to load each returned product's details for the
    ''' formula; OnMyFormLoad replaces it, and ProductEnquiry creates one only if none exists yet.
    ''' </summary>
    Private m_ProductTbl As CProductTbl
    Private m_ProductEnquiry As CProductEnquiry

    Private m_MemberTbl As CMemberTbl
    ''' <summary>
    ''' Member whose orders are listed first; 0 loads no real member and leaves a CMemberFITRecord
    ''' in m_MemberRecord.
    ''' </summary>
    Private m_InitMemberID As Integer

    Private WithEvents m_CategTreeViewMgr As lbDataAccessHelper.lbnDragTree.TreeViewManager
    ''' <summary>
    ''' Header table built for consumption orders only, so the enquiry wrapped around it can only
    ''' list purchases, never other order types.
    ''' </summary>
    Private m_RefSalesOrderHeaderTbl As CSalesOrderHeaderTbl
    ''' <summary>
    ''' The order whose row was last entered in grdOrderHead; Nothing until a row is entered, after
    ''' LoadRefOrderHeaderTbl, and after a successful checkout.
    ''' </summary>
    Private m_RefSalesOrderHRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
    Private m_MemberRecord As CMemberTbl.CMemberRecord
    ''' <summary>
    ''' Rebuilt from scratch on every checkout attempt; print and member messaging read the last one
    ''' built.
    ''' </summary>
    Private m_OrdHeaderFormula As CRejectedOrderHeaderFormula
    ''' <summary>
    ''' Created on the first worker-button click and reused for later ones.
    ''' </summary>
    Private m_frmSalesWorkerSearch As frmSalesWorkerSearch

    ''' <summary>
    ''' True while the form is locked after a checkout; the next CreateEmptyRejectedOrder unlocks it
    ''' and clears the flag.
    ''' </summary>
    Private m_IsStoppedState As Boolean
    Private m_SalesRejectedHeadEnquiry As CSalesRejectedHeadEnquiry
    Private m_FormCommonOp As TFormCommonOp

    Private m_FormSetting As TFormSetting

    Private m_MsgSender As CMsgSender

    ''' <summary>
    ''' Guards OnSafeAddHandlers so the header-grid handlers are attached at most once until
    ''' OnSafeRemoveHandlers resets it.
    ''' </summary>
    Private m_bAddHandler As Boolean
    ''' <summary>
    ''' Opens with no member: CreateMustObjects(0) makes the list filter on MemberID=0, and load
    ''' later installs a CMemberFITRecord.
    ''' </summary>
    Public Sub New()

        m_MemberTbl = Nothing
        m_InitMemberID = 0

        m_frmSalesWorkerSearch = Nothing
        m_IsStoppedState = False

        m_FormCommonOp = New TFormCommonOp(g_App, Me)

        m_MsgSender = Nothing
        m_bAddHandler = False

        Me.CreateMustObjects(0)

        ' 此调用是设计器所必需的。
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Opens on the given member, whose orders are listed as soon as the form loads.
    ''' </summary>
    Public Sub New(ByVal nMemberID As Integer)

        m_MemberTbl = Nothing
        m_InitMemberID = 0

        m_frmSalesWorkerSearch = Nothing
        m_IsStoppedState = False

        m_FormCommonOp = New TFormCommonOp(g_App, Me)
        m_MsgSender = Nothing
        m_bAddHandler = False

        Me.CreateMustObjects(nMemberID)

        ' 此调用是设计器所必需的。
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' What the form works on, made before its controls: the member table, the consumption orders
    ''' the member can return from and their list.
    ''' </summary>
    Private Sub CreateMustObjects(ByVal nMemberID As Integer)
        m_InitMemberID = nMemberID
        m_MemberTbl = New CMemberTbl(g_App, True, False)
        ' Both the table and the enquiry exist before InitializeComponent runs, and OnMyFormLoad
        ' later attaches this enquiry to the navigator.
        m_RefSalesOrderHeaderTbl = New CSalesOrderHeaderTbl(g_App, lbeSalesOrderType.Consume)
        m_SalesRejectedHeadEnquiry = New CSalesRejectedHeadEnquiry(m_RefSalesOrderHeaderTbl)
    End Sub

    ''' <summary>
    ''' The return order from the ticked lines of the chosen order, each with its return quantity
    ''' (at most what is left of the line); False, with a message, when nothing is to be returned.
    ''' </summary>
    Private Function OnUpdateOrderData() As Boolean
        If m_RefSalesOrderHRecord Is Nothing Then
            MsgBox("请先选择要退货的单据！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Return False
        End If
        ' A new return header tied to the current member and the chosen order; any formula from an
        ' earlier failed attempt is replaced.
        m_OrdHeaderFormula = New CRejectedOrderHeaderFormula(gNewOrderHeaderRecord(lbeSalesOrderType.退货单), m_MemberRecord, m_RefSalesOrderHRecord)
        Dim oDetailTbl As CSalesOrderDetailTbl = m_OrdHeaderFormula.SalesOrderHeaderRecord.OrderDetailTbl
        For i As Integer = 0 To grdDetail.Rows.UBound
            Dim oRow As beldeLio.lbnCommon.ExportedRow = grdDetail.Rows(i)
            Dim dQty As Double = TxtToNum(oRow("CurQtyRejected").Value)
            ' Unticked rows are skipped, and so are ticked rows with a quantity of zero or less.
            If Not CBool(oRow("ProductSelected").Value) OrElse dQty <= 0 Then Continue For
            ' The limit is what is still returnable on the line. For example, 5 ordered with 2
            ' already returned leaves 3, so typing 4 aborts the whole build before any totals are
            ' calculated.
            If dQty > TxtToNum(oRow("QtyOrdered").Value) - TxtToNum(oRow("QtyRejected").Value) Then
                MsgBox(oRow("ProductName").Value & " 退货数量超过可退数量！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                Return False
            End If
            ' The new detail line starts from the grid row's values. The row's Tag keeps a link to
            ' it so the delete button and worker selection can reach the same record later.
            Dim sdr As CSalesOrderDetailTbl.CSalesOrderDetailRecord = DirectCast(oDetailTbl.NewRecord(lbeRecordState.rsAdded), CSalesOrderDetailTbl.CSalesOrderDetailRecord)
            sdr.GetValuesFromGridRow(oRow, False)
            oDetailTbl.Rows.AddObject(sdr, -1)
            oRow.Tag = sdr
            ' Loads the product by ID so the formula has its product data when the line is added.
            Dim pdr As CProductTbl.CProductRecord = DirectCast(m_ProductTbl.NewRecord(lbeRecordState.rsModified), CProductTbl.CProductRecord)
            pdr.ProductID = sdr.ProductID
            pdr.GetDetail()
            Dim oDetailFormula As COrderDetailFormulaBase = m_OrdHeaderFormula.Add(sdr, pdr)
            ' QtyOrdered and QtyRejected are set only after Add(sdr, pdr) has run. The return
            ' quantity becomes the ordered quantity of the new line, and QtyRejected is zeroed
            ' because this line is itself the return.
            sdr.QtyOrdered = dQty
            sdr.FieldValue("QtyRejected") = 0
            m_OrdHeaderFormula.Add(oDetailFormula)
            oDetailFormula.CalculateFts()
        Next
        ' Reached when no row was both ticked and given a positive quantity.
        If oDetailTbl.Rows.Count < 1 Then
            MsgBox("请选择退货项目并输入退货数量！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Return False
        End If
        ' Header totals are computed only after every line's own figures are in.
        m_OrdHeaderFormula.CalculateFts()
        Return True
    End Function


    ''' <summary>
    ''' Creates the product table and its enquiry on first access; a table already made by
    ''' OnMyFormLoad is reused.
    ''' </summary>
    Public ReadOnly Property ProductEnquiry() As CProductEnquiry
        Get
            If m_ProductTbl Is Nothing Then
                m_ProductTbl = New CProductTbl(g_App, lbeProductType.未定义, False)

            End If
            If m_ProductEnquiry Is Nothing Then
                m_ProductEnquiry = New CProductEnquiry(m_ProductTbl, True)
            End If
            Return m_ProductEnquiry
        End Get
    End Property
    ''' <summary>
    ''' Switches the form to another member. It empties the detail grid and its footers, forgets the
    ''' chosen order, refilters the order enquiry by member, refreshes the navigator (which refills
    ''' grdOrderHead through its page event), and then loads the member into the info panel.
    ''' </summary>
    Private Sub LoadRefOrderHeaderTbl(ByVal nMemberID As Integer)
        Dim i As Integer
        With grdDetail
            .BeginUpdate()
            .Rows.Clear()
            For i = 0 To grdDetail.Columns.UBound
                .ColumnFooters.Text(i) = ""
            Next
            .EndUpdate()

        End With

        m_RefSalesOrderHRecord = Nothing
        With m_SalesRejectedHeadEnquiry
            .UserFilterWhere = "MemberID=" & nMemberID
            .NewEnquiry()
        End With
        Call CtlDataNavigate1.RefreshEnquiry()
        ' IDs below 1 load nothing from the store; the FIT record's IsFIT flag later keeps
        ' checkout from sending a message.
        If nMemberID < 1 Then
            m_MemberRecord = New CMemberTbl.CMemberFITRecord(m_MemberTbl)
        Else
            m_MemberRecord = DirectCast(m_MemberTbl.NewRecord(lbeRecordState.rsAdded), CMemberTbl.CMemberRecord)
            m_MemberRecord.MemberID = nMemberID
            m_MemberRecord.GetDetail()
            m_MemberRecord.MemberID = nMemberID
            m_MemberRecord.MemberDataRecord.GetDetail()
        End If

        ' Making it the table's current record keeps the table and the info control on the same
        ' record.
        m_MemberTbl.CurRecord = m_MemberRecord
        CtlMemberInfo1.SetValuesToControl(m_MemberRecord)
    End Sub
    ''' <summary>
    ''' Resets the detail grid to the returnable lines of the given order; passing Nothing leaves
    ''' the grid empty. It also ends the locked state left by a checkout.
    ''' </summary>
    Private Sub CreateEmptyRejectedOrder(ByVal oRefSalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)

        Me.grdDetail.Clear()
        If m_IsStoppedState Then
            Me.pEnableControls(True)
            m_IsStoppedState = False
        End If
        Me.LoadRefOrderDetail(oRefSalesOrderHeaderRecord)
    End Sub
    ''' <summary>
    ''' Recalculates the row's return amount from the CurQtyRejected cell, for example 12.50 unit
    ''' price after discount × 2 = 25.00, then redoes the footer totals.
    ''' </summary>
    Private Sub OnModifyRowQty(ByVal oRow As beldeLio.lbnCommon.ExportedRow, ByVal nNewQty As Single)
        With grdDetail
            .BeginUpdate()
            oRow("CurAmountRejected").Value = TxtToNum(oRow("UnitPriceDiscount").Value) * TxtToNum(oRow("CurQtyRejected").Value)

            .EndUpdate(True)
            Call OnCalcTotal()
        End With
    End Sub
    ''' <summary>
    ''' Footer sums for the purchased and returned columns; the amount footers are formatted to two
    ''' decimals.
    ''' </summary>
    Private Sub OnCalcTotal()
        With grdDetail
            .BeginUpdate()
            .ColumnFooters.Text("ProductName") = "合计："
            .ColumnFooters.Text("ActualConsumedQty") = .Columns("ActualConsumedQty").CalcTotalVal()
            .ColumnFooters.Text("ActualConsumedAmount") = CFormat.FormatNumber2(.Columns("ActualConsumedAmount").CalcTotalVal())

            .ColumnFooters.Text("CurQtyRejected") = .Columns("CurQtyRejected").CalcTotalVal()
            .ColumnFooters.Text("CurAmountRejected") = CFormat.FormatNumber2(.Columns("CurAmountRejected").CalcTotalVal())
            .EndUpdate(True)
        End With
    End Sub
    ''' <summary>
    ''' Saves the two checkbox states registered in the Load handler.
    ''' </summary>
    Private Sub frmMemberRejected_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        m_FormSetting.StoreLastValues()
    End Sub
    Private Sub frmMemberRejected_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If m_frmSalesWorkerSearch IsNot Nothing Then
            m_frmSalesWorkerSearch.Tag = "1"
        End If

    End Sub

    ''' <summary>
    ''' F1 picks a member card, F2 prints only while printing is enabled (after a locking checkout),
    ''' F3 resets the lines, F4 checks out, F6 opens the money box, and Esc closes the form.
    ''' </summary>
    Private Sub frmMemberRejected_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                Call btnGetCard_Click(sender, e)
            Case Keys.F2
                If Me.btnPrint.Enabled Then Call btnPrint_Click(sender, e)
            Case Keys.F3
                Call btnClearForm_Click(sender, e)
            Case Keys.F4
                Call btnCheckOut_Click(sender, e)
            Case Keys.F6
                Call Me.btnOpenMoneyBox_Click(sender, e)
            Case Keys.Escape
                Me.Close()
            Case Else

        End Select
    End Sub
    Private Sub frmMemberRejected_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Loading runs inside one database task. Any error is shown rather than thrown, and
            ' EndTask runs whether or not loading failed.
            g_App.DB.BeginTask()
            Call OnMyFormLoad()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
        ' Saved checkbox states are restored even if loading failed.
        m_FormSetting = New TFormSetting(g_App, Me)
        m_FormSetting.Add(Me.chkAutoPrint)
        m_FormSetting.Add(Me.chkAutoSendMsg)
        m_FormSetting.ReadlastValues()

        Call TCommonOperation.gSetAotoSendMsgControl(Me.chkAutoSendMsg)
    End Sub

    ''' <summary>
    ''' Prepares the member panel and both grids, refreshes the core parameters that checkout reads,
    ''' attaches the order enquiry to the navigator, and lists the initial member's orders.
    ''' </summary>
    Public Sub OnMyFormLoad() Implements IEnquiryForm.OnMyFormLoad
        Me.CtlMemberInfo1.Init(m_MemberTbl, True)
        Me.grdDetail.GridID = "opMemberRejectedList"
        Me.grdDetail.RowHeaders.Visible = False

        m_ProductTbl = New CProductTbl(g_App, 0, False)

        Call CGridFormat.InitNetGrid(grdDetail)
        Call CGridFormat.InitNetGrid(grdOrderHead)
        Me.grdOrderHead.ExpandLastColumnWidth = False
        g_App.CoreParameter.Refresh()

        With m_SalesRejectedHeadEnquiry
            .UserFilterWhere = "MemberID=" & m_InitMemberID
        End With
        CtlDataNavigate1.AttachEnquiry(m_SalesRejectedHeadEnquiry, 3)
        Call LoadRefOrderHeaderTbl(m_InitMemberID)
    End Sub

    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            MyBase.BackColor = value
        End Set
    End Property
    Private Sub txtProductCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub btnGetCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetCard.Click
        Call pGetCard()
    End Sub
    ''' <summary>
    ''' Shows the member-card dialog and, on OK, lists that member's orders. Returns whether a
    ''' member was picked, and the Using block disposes of the dialog either way.
    ''' </summary>
    Private Function pGetCard() As Boolean
        Using frmCard As New frmGetMemberRecord
        Dim nResult As DialogResult


        nResult = frmCard.ShowDialog()
        If nResult = Windows.Forms.DialogResult.OK Then
            Call LoadRefOrderHeaderTbl(frmCard.MemberRecord.MemberID)
            Return True
        Else
            Return False
        End If
        End Using
    End Function
    ''' <summary>
    ''' Fills grdDetail with the order's returnable lines and rebuilds the grid so only selection
    ''' and return quantity can be edited.
    ''' </summary>
    Private Sub LoadRefOrderDetail(ByVal oRefSalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
        If oRefSalesOrderHeaderRecord IsNot Nothing Then
            grdDetail.AllowUserToAddRows = False
            grdDetail.ReadOnly = False
            Dim sTableAlias As String = oRefSalesOrderHeaderRecord.OrderDetailTbl.TableAlias
            If Len(sTableAlias) > 0 Then
                ' Only lines that were bought and still have something left to return are listed;
                ' for example, 3 ordered and 3 already returned drops the line. The table alias
                ' prefixes the columns when the table has one.
                oRefSalesOrderHeaderRecord.OrderDetailTbl.UserFilterWhere = "(" & sTableAlias & ".QtyOrdered>0 and " & sTableAlias & ".QtyOrdered-" & sTableAlias & ".QtyRejected>0)"
            Else
                oRefSalesOrderHeaderRecord.OrderDetailTbl.UserFilterWhere = "(QtyOrdered>0 and QtyOrdered-QtyRejected>0)"
            End If

            oRefSalesOrderHeaderRecord.OrderDetailTbl.FillGrid(Me.grdDetail, False)
            Dim i As Integer
            Dim hPrimaryColumn As beldeLio.lbnCommon.ExportedColumn

            With Me.grdDetail

                .BeginUpdate()
                .ReadOnly = False

                For i = 0 To .Columns.UBound
                    .Columns(i).Visible = False
                Next
                .Columns("ProductCode").Visible = True
                .Columns("ProductName").Visible = True
                .Columns("ActualConsumedQty").Visible = True
                .Columns("ActualConsumedAmount").Visible = True

                hPrimaryColumn = .Columns("ProductID")
                ' Inserted at ProductID's index, so the checkbox column sits just left of it.
                hPrimaryColumn = .Columns.Insert("ProductSelected", hPrimaryColumn.Index())
                hPrimaryColumn.Text = "选择"

                hPrimaryColumn.ColumnType = beldeLio.Enums.NetGridColumnType.CheckBox
                hPrimaryColumn = .Columns("ActualConsumedQty")
                hPrimaryColumn.Text = "购买数量"
                hPrimaryColumn.HorizontalAlignment = beldeLio.Enums.HorizontalAlignment.Right
                hPrimaryColumn = .Columns("ActualConsumedAmount")
                hPrimaryColumn.HorizontalAlignment = beldeLio.Enums.HorizontalAlignment.Right
                hPrimaryColumn.Text = "购买金额"
                hPrimaryColumn.TextFormat = "0.00"

                ' Each new column goes right after the one before it, giving the order purchase
                ' amount, return quantity, return amount.
                hPrimaryColumn = .Columns.Insert("CurQtyRejected", hPrimaryColumn.Index() + 1)
                hPrimaryColumn.Text = "退货数量"
                hPrimaryColumn = .Columns.Insert("CurAmountRejected", hPrimaryColumn.Index() + 1)
                hPrimaryColumn.Text = "退货金额"
                hPrimaryColumn.DataType = beldeLio.Enums.NetGridDataType.DTNumeric
                hPrimaryColumn.TextFormat = "0.00"

                .EditorManager.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
                .AutoResizeColumns()
                .ExpandLastColumnWidth = True

                ' Every column is locked first, then only the tick box and the return quantity are
                ' reopened.
                For i = 0 To .Columns.UBound
                    .Columns(i).ReadOnly = True
                Next
                .Columns("ProductSelected").ReadOnly = False
                .Columns("CurQtyRejected").ReadOnly = False
                .Columns("CurAmountRejected").ReadOnly = True
                .ColumnFooters.Visible = True

                Call OnCalcTotal()

                .EndUpdate(True)
            End With
        Else
            Call Me.grdDetail.Clear()
        End If

    End Sub
    ''' <summary>
    ''' Prints the last return order built. The button is enabled only by pEnableControls(False)
    ''' after a checkout that locks the form.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        Dim oRpt As New Printing.Operations.RptConsumeFormula(m_OrdHeaderFormula)
        Dim dlgPrint As New frmCommonPrint(oRpt)
        dlgPrint.ShowDialog()
    End Sub

    Private Sub btnClearForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearForm.Click
        Call CreateEmptyRejectedOrder(m_RefSalesOrderHRecord)
    End Sub


    Private Sub btnCheckOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckOut.Click
        If OnUpdateOrderData() Then
            m_OrdHeaderFormula.CalculateFts()
            ' The payment dialog works on the return order's formula and header record.
            Dim oPaymentArgs As New CTermsPaymentArgs(m_OrdHeaderFormula, m_OrdHeaderFormula.SalesOrderHeaderRecord)
            Using dlgPayment As New frmTermsPayment_Rejected(oPaymentArgs)
            If dlgPayment.ShowDialog() = DialogResult.OK Then
                ' Drops the returned lines and order, then reloads the order list so it reflects
                ' the quantities just returned; entering its row reloads that order's lines.
                m_RefSalesOrderHRecord = Nothing
                Call CreateEmptyRejectedOrder(Nothing)
                Call CtlDataNavigate1.RefreshEnquiry()

                ' The log entry pairs the member's log text with the return order's.
                Dim sFuncLogText As String = m_OrdHeaderFormula.MemberRecord.GetSysLogText _
                                             & "," & m_OrdHeaderFormula.SalesOrderHeaderRecord.GetSysLogText

                g_App.AddSysLog(lbeLogOpType.会员退货, sFuncLogText)

                '------------auto send msg--------------
                If Me.chkAutoSendMsg.Checked AndAlso m_MemberRecord.IsFIT = False AndAlso g_App.MsgSupplier.MsgEnabled Then
                    Call pSendMemberMsg()

                End If

                ' On single-PC versions, or when the place parameter asks for it, the member's
                ' data is reloaded and shown, and the form is locked with printing enabled.
                ' Otherwise it resets to m_RefSalesOrderHRecord, which is already Nothing here, so
                ' the detail grid ends up empty.
                If g_App.VersionInfo.IsSinglePCVersion OrElse g_App.CoreParameter.PlaceParams.结帐后是否设置为停用状态 = lbeYesNo.是 Then
                    m_OrdHeaderFormula.MemberRecord.MemberDataRecord.GetDetail()
                    Me.CtlMemberInfo1.SetValuesToControl(m_OrdHeaderFormula.MemberRecord)
                    Me.pEnableControls(False)
                    m_IsStoppedState = True
                Else
                    Call CreateEmptyRejectedOrder(m_RefSalesOrderHRecord)
                End If

            End If
            End Using
        End If

    End Sub

    ''' <summary>
    ''' The sender is created on first use and kept for later returns.
    ''' </summary>
    Private Sub pSendMemberMsg()
        If m_MsgSender Is Nothing Then
            m_MsgSender = New CMsgSender(g_App)
        End If
        m_MsgSender.SendMemberConsumeMsg(C_FuncKey, m_MemberRecord.MemberID, m_OrdHeaderFormula.SalesOrderHeaderRecord)
    End Sub

    ''' <summary>
    ''' Printing is allowed only in the locked state, so passing False enables the print button.
    ''' </summary>
    Private Sub pEnableControls(ByVal bEnabled As Boolean)
        Me.btnPrint.Enabled = Not bEnabled
    End Sub

    Private Sub grdDetail_CellButtonClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grdDetail.CellButtonClick
        Dim sColName As String = Me.grdDetail.Columns(e.ColumnIndex).Name
        Dim oRow As beldeLio.lbnCommon.ExportedRow
        Dim oOrderDetail As CSalesOrderDetailTbl.CSalesOrderDetailRecord
        ' The worker search opens as an insight window over the grid, and the chosen worker comes
        ' back through InsightExecUserFunc.
        If sColName = "FindWorkerBtn" Then
            If m_frmSalesWorkerSearch Is Nothing Then
                m_frmSalesWorkerSearch = New frmSalesWorkerSearch(1, lbeWorkerEnquiryType.点钟会员)
            End If

            Me.grdDetail.ShowInsightWindow(m_frmSalesWorkerSearch, False)
        ElseIf sColName = "DeleteBtn" Then
            If Me.grdDetail.RowIsValid(e.RowIndex) Then
                oRow = Me.grdDetail.Rows(e.RowIndex)
                ' Relies on the Tag that OnUpdateOrderData stored on the row. The line is removed
                ' from the formula by ProductID and then dropped from the grid.
                oOrderDetail = DirectCast(oRow.Tag, CSalesOrderDetailTbl.CSalesOrderDetailRecord)
                m_OrdHeaderFormula.Remove(oOrderDetail.ProductID)
                Me.grdDetail.Rows.Remove(e.RowIndex)
            End If

        End If
    End Sub


    ''' <summary>
    ''' e carries the chosen worker ID. When it differs from the row's, the row and its detail
    ''' record are updated, written back to the row, and the formula is recalculated; the same
    ''' worker leaves everything as it is.
    ''' </summary>
    Private Sub grdProducts_InsightExecUserFunc(ByVal sender As Object, ByVal e As Object) Handles grdDetail.InsightExecUserFunc
        Dim oRow As beldeLio.lbnCommon.ExportedRow = Me.grdDetail.CurrentCell.Row
        Dim nSalesWorkerID As Integer = CType(TxtToNum(oRow("SalesWorkerID").Value), Integer)
        Dim oOrderDetailRec As CSalesOrderDetailTbl.CSalesOrderDetailRecord

        If nSalesWorkerID = CInt(e) Then
        Else
            Me.grdDetail.BeginUpdate()
            oRow("SalesWorkerID").Value = e
            oOrderDetailRec = DirectCast(oRow.Tag, CSalesOrderDetailTbl.CSalesOrderDetailRecord)
            oOrderDetailRec.GetValuesFromGridRow(oRow, False)
            oOrderDetailRec.SetValuesToGridRow(oRow)
            m_OrdHeaderFormula.CalculateFts()
            Me.grdDetail.EndUpdate(True)
        End If

    End Sub

    ''' <summary>
    ''' After any detail-cell edit, the row's return amount and the footer totals are recomputed.
    ''' </summary>
    Private Sub grdProducts_CellValidated(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.CellEventArgs) _
                                                Handles grdDetail.CellValidated
        If Me.grdDetail.RowIsValid(e.RowIndex) Then
            Dim oRow As beldeLio.lbnCommon.ExportedRow = Me.grdDetail.Rows(e.RowIndex)
            Call OnModifyRowQty(oRow, TxtToNum(oRow("QtyOrdered").Value))

        End If
    End Sub

    ''' <summary>
    ''' Turns coded detail values into display text, using the detail field of the same name when
    ''' that field has combo fill items.
    ''' </summary>
    Private Sub grdProducts_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) _
                                                   Handles grdDetail.CellFormatting
        If m_RefSalesOrderHeaderTbl IsNot Nothing Then
            Dim hDetailField As TField = Nothing

            If DirectCast(m_RefSalesOrderHeaderTbl.OrderDetailTbl.Fields, TFieldList) _
                      .TryGetValue(e.Cell.Column.Name, hDetailField) Then
                If hDetailField.HasComboBoxFillItems Then
                    e.Value = hDetailField.ComboBoxFillItems.GetValue(CInt(e.Value))
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' grdOrderHead, not grdDetail, is the grid the enquiry interface drives.
    ''' </summary>
    Public Function GetNetGrid() As Object Implements INetGridEnquiry.GetNetGrid
        Return Me.grdOrderHead
    End Function

    Public Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Implements INetGridEnquiry.OnGrd_CellDoubleClick

    End Sub

    ''' <summary>
    ''' Same code-to-text translation for header fields; it is attached only through
    ''' OnSafeAddHandlers.
    ''' </summary>
    Public Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Implements INetGridEnquiry.OnGrd_CellFormatting
        Dim sColName As String = e.Cell.Column.Name
        Dim hField As TField = Nothing
        If DirectCast(m_RefSalesOrderHeaderTbl.Fields, TFieldList) _
                              .TryGetValue(e.Cell.Column.Name, hField) Then
            If hField.HasComboBoxFillItems Then
                e.Value = hField.ComboBoxFillItems.GetValue(CInt(e.Value))
            End If
        End If
    End Sub

    Public Function CurrentTable() As lbDataAccessHelper.lbnDataAccess.TTableBase Implements INetGridEnquiry.CurrentTable
        Return Me.m_RefSalesOrderHeaderTbl
    End Function

    Public Sub OnGridControlBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Implements INetGridEnquiry.OnGridControlBtn_Click

    End Sub

    ''' <summary>
    ''' The row range is ignored; the navigator refresh comes back through its page event with its
    ''' own range.
    ''' </summary>
    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.ReFillGrid
        Me.CtlDataNavigate1.RefreshEnquiry()
    End Sub

    ''' <summary>
    ''' Refills grdOrderHead with one page and keeps the selected row. With no current row (index 0
    ''' or below), it falls back to the index stored in the global value named after the form plus
    ''' ".NetGrid"; an index that is not valid after the refill leaves the selection unset.
    ''' </summary>
    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.OnFillGrid
        With Me.grdOrderHead
            Dim nNewRowIndex As Integer = Me.grdOrderHead.CurrentRowIndex
            If nNewRowIndex <= 0 Then
                nNewRowIndex = CInt(g_App.AppService.GlobalValue(Me.Name & ".NetGrid"))
            End If

            .BeginUpdate()
            .Clear()
            CGridFormat.SetGridReadOnly(grdOrderHead)
            m_SalesRejectedHeadEnquiry.FillGrid(grdOrderHead, nEnquiryStartRowNbr, nEnquiryEndRowNbr)
            If .RowIsValid(nNewRowIndex) Then
                .CurrentCell = .Cells(nNewRowIndex, 0)
            End If
            .EndUpdate(True)
        End With
    End Sub

    ''' <summary>
    ''' The flag is set even when no table exists, so a later call adds nothing until
    ''' OnSafeRemoveHandlers resets it.
    ''' </summary>
    Public Sub OnSafeAddHandlers() Implements IEnquiryForm.OnSafeAddHandlers
        If m_bAddHandler = True Then Return
        If Not m_RefSalesOrderHeaderTbl Is Nothing Then
            AddHandler grdOrderHead.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
            AddHandler grdOrderHead.CellFormatting, AddressOf OnGrd_CellFormatting
        End If
        m_bAddHandler = True
    End Sub

    ''' <summary>
    ''' Detaching also drops the header table, after which the formatting handlers that check it for
    ''' Nothing stop translating values.
    ''' </summary>
    Public Sub OnSafeRemoveHandlers() Implements IEnquiryForm.OnSafeRemoveHandlers
        If m_RefSalesOrderHeaderTbl IsNot Nothing AndAlso m_bAddHandler Then
            RemoveHandler grdOrderHead.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
            RemoveHandler grdOrderHead.CellFormatting, AddressOf OnGrd_CellFormatting
            m_RefSalesOrderHeaderTbl = Nothing
        End If
        m_bAddHandler = False
    End Sub

    Public Sub OnCreateMenus() Implements IEnquiryForm.OnCreateMenus

    End Sub

    Public Sub OnMenuManager_MenuItemClick(ByVal sender As Object, ByVal e As lbnMenu.CMenuItemArgs) Implements IEnquiryForm.OnMenuManager_MenuItemClick

    End Sub

    Public Sub OnMyFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Implements IEnquiryForm.OnMyFormClosed

    End Sub

    ''' <summary>
    ''' The navigator's page size is however many rows grdOrderHead shows.
    ''' </summary>
    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        e.GridRowsPerPage = Me.grdOrderHead.RowsCountPerPage()
    End Sub

    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub

    ''' <summary>
    ''' Entering an order row rebuilds its header record from the grid row and reloads its lines,
    ''' which discards any ticks and quantities entered for the previous order.
    ''' </summary>
    Private Sub grdOrderHead_AfterRowEnter(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.RowAfterArgs) Handles grdOrderHead.AfterRowEnter
        If Me.grdOrderHead.RowIsValid(e.RowIndex) Then

            m_RefSalesOrderHRecord = m_RefSalesOrderHeaderTbl.NewRecord(lbeRecordState.rsModified)
            m_RefSalesOrderHeaderTbl.CurRecord = m_RefSalesOrderHRecord
            m_RefSalesOrderHRecord.GetValuesFromGridRow(Me.grdOrderHead.Rows(e.RowIndex), True)

            Call Me.CreateEmptyRejectedOrder(m_RefSalesOrderHRecord)
        End If
    End Sub

    ''' <summary>
    ''' Turns coded header values into display text when the matching field has combo fill items.
    ''' </summary>
    Private Sub grdOrderHead_CellFormatting(ByVal sender As System.Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grdOrderHead.CellFormatting
        If m_RefSalesOrderHeaderTbl IsNot Nothing Then
            Dim oField As TField = Nothing
            If DirectCast(m_RefSalesOrderHeaderTbl.Fields, TFieldList) _
                                 .TryGetValue(e.Cell.Column.Name, oField) _
            Then
                If oField.Name = "ShopID" Then
                    Dim h As Integer = 0
                End If
                If oField.HasComboBoxFillItems Then
                    e.Value = oField.ComboBoxFillItems.GetValue(CInt(e.Value))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ticking a row that has no return quantity and a positive purchased quantity fills in 1, and
    ''' unticking clears the quantity; the row amount and totals then follow.
    ''' </summary>
    Private Sub grdDetail_AfterCellChecked(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.CellAfterArgs) Handles grdDetail.AfterCellChecked
        If grdDetail.RowIsValid(e.RowIndex) Then
            Dim oRow As beldeLio.lbnCommon.ExportedRow = grdDetail.Rows(e.RowIndex)
            If CBool(oRow("ProductSelected").Value) Then
                If oRow("CurQtyRejected").IsNullOrEmpty() AndAlso oRow("ActualConsumedQty").NumericValue > 0 Then
                    oRow("CurQtyRejected").Value = 1
                End If
            Else
                oRow("CurQtyRejected").Value = Nothing
            End If
            OnModifyRowQty(oRow, TxtToNum(oRow("CurQtyRejected").Value))
        End If
    End Sub

    ''' <summary>
    ''' Keeps the tick in step with the quantity: a positive quantity ticks the row, and anything
    ''' else unticks it.
    ''' </summary>
    Private Sub grdDetail_CellValidated(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.CellEventArgs) Handles grdDetail.CellValidated
        If grdDetail.RowIsValid(e.RowIndex) Then
            Dim oRow As beldeLio.lbnCommon.ExportedRow = grdDetail.Rows(e.RowIndex)
            If TxtToNum(oRow("CurQtyRejected").Value) > 0 Then
                oRow("ProductSelected").Value = True
            Else
                oRow("ProductSelected").Value = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rejects a quantity above the purchased quantity, for example 3 typed against 2 bought, and
    ''' clears the input. The tighter still-returnable limit is checked only at checkout.
    ''' </summary>
    Private Sub grdDetail_CellValidating(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.ValidatingCellEventArgs) Handles grdDetail.CellValidating
        If grdDetail.RowIsValid(e.RowIndex) Then
            Dim oRow As beldeLio.lbnCommon.ExportedRow = grdDetail.Rows(e.RowIndex)
            Dim nQty As Single = CType(TxtToNum(e.NewValue), Single)
            If nQty > oRow("ActualConsumedQty").NumericValue Then
                e.Cancel = True
                MsgBox("退货数量>销售数量！")
                e.NewValue = ""
            End If
        End If
    End Sub

    Private Sub grdOrderHead_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdOrderHead.Load

    End Sub


    ''' <summary>
    ''' No separate active enquiry is exposed.
    ''' </summary>
    Public Function GetActiveEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetActiveEnquiry
        Return Nothing
    End Function

    ''' <summary>
    ''' No source enquiry is exposed.
    ''' </summary>
    Public Function GetSourceEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetSourceEnquiry
        Return Nothing
    End Function

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the money box only when it is enabled in the hardware settings.
    ''' </summary>
    Private Sub btnOpenMoneyBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenMoneyBox.Click

        Dim oHardware As CHardwareSettingTbl.CHardwareSettingRecord

        oHardware = g_App.Hardware.HardwareSettingRecord

        Dim sPort As String
        ' 2400 is replaced by the configured baud rate before any serial use.
        Dim nDefBaud As Integer = 2400
        If oHardware.MoneyBoxEnabled = lbeYesNo.是 Then
            sPort = ""
            ' An LPT-started box is opened on LPT1; any other is opened through the customer
            ' display's port and baud rate.
            If oHardware.MoneyBoxStartBy = lbeHardwareType.LPT Then
                VIPCardHardwareLib.lbnDevices.LPT.OpenMoneyBox("LPT1")
            Else
                sPort = oHardware.GetCustomerDisplayPortNumName()
                nDefBaud = oHardware.CustomerDisplayBaudRate
                VIPCardHardwareLib.lbnDevices.Display.TCustomerDisplayFunc _
                                                           .SendTestData(Nothing, _
                                                                 VIPCardHardwareLib.lbnDevices.Display.CustomerDispiayType.OpenMoneyBox, _
                                                                   "", _
                                                                   sPort, nDefBaud _
                                                                  )
            End If

        End If

    End Sub

End Class
