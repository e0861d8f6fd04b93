' A cashier uses this form to deduct prepaid service counts from a member. The member's product
' inventory is loaded into a grid, and the form adds columns for selection, quantity to deduct,
' serving worker and notes. On checkout, the selected rows become a count-consumption order, which
' is submitted in a database transaction. The usual path is Load → OnMyFormLoad →
' CreateEmptySalesOrder → LoadExistProductCount, then btnCheckOut_Click → pUpdateData →
' QuickCheckout → message, log and print. After that the form either starts a fresh order or locks
' itself. The fields m_CountConsumeHeaderFormula, m_MemberRecord and m_MemberProductInventoryTbl
' carry the current order between these steps, and several grid events keep expired rows from
' being selected or edited.
Imports System.Windows.Forms
Imports System
Imports System.ComponentModel
Imports lbnDataAccess = lbDataAccessHelper.lbnDataAccess

Imports lbBasicFunctions
Imports lbBasicFunctions.unNamedFuncs
Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUtilities
Imports lbDataAccessHelper.unNamedFunctions
Imports lbDataAccessHelper.unNamedPrepareDatabaseFunctions
Imports lbdbEntry = lbDbEntry.lbDbEntryField
Imports lbSharedMessages
Imports beldeLio


Imports VIPCardLibrary
Imports VIPCardLibrary.unNamedFuncs
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Enums.FIT
Imports VIPCardLibrary.DatabaseConfig
Imports VIPCardLibrary.Sales.Order
Imports VIPCardLibrary.Formulas
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.HumanResources
Imports VIPCardForms.unNamedFormFuncs
Imports VIPCardLibrary.Products
Imports VIPCardLibrary.Permission
Imports VIPCardLibrary.Sys.Msg
Imports VIPCardForms.Printing.Operations

Partial Public Class frmMemberCountConsume
    ''' <summary>
    ''' Key passed to CMsgSender.SendMemberConsumeMsg in pSendMemberMsg.
    ''' </summary>
    Private Const C_FuncKey As String = "opCountConsume"
    ''' <summary>
    ''' Grid column name for the serving worker ID. LoadExistProductCount uses it to insert the
    ''' column, and pUpdateData uses it to read the value back into each order line.
    ''' </summary>
    Private Const C_SalesWorkerID As String = "SalesWorkerID"
    '设定服务员为多人提成的值 未来提成时，会按照对应的消费项目名称，分配先前告知分数的同事
    Private Const C_MultiMentioned As Integer = -999 '设定服务员为多人提成
    ''' <summary>
    ''' Member service items, built on load and used only to seed m_ProductMentionDict.
    ''' </summary>
    Private m_ProductTbl As CProductTbl
    Private m_MemberTbl As CMemberTbl = Nothing
    Private m_MemberRecord As CMemberTbl.CMemberRecord = Nothing

    ''' <summary>
    ''' The order being built. It is Nothing until CreateEmptySalesOrder first runs, and each new
    ''' order replaces it.
    ''' </summary>
    Private m_CountConsumeHeaderFormula As CCountConsumeHeaderFormula

    ''' <summary>
    ''' Set by the constructor. A value above zero makes OnMyFormLoad skip the card-reading dialog.
    ''' </summary>
    Private m_InitMemberID As Integer = 0
    Private m_WorkerTbl As CWorkerTbl
    ''' <summary>
    ''' Set to True after a checkout that locks the form. CreateEmptySalesOrder clears it and
    ''' re-enables the controls.
    ''' </summary>
    Private m_IsStoppedState As Boolean = False '是否为停用状态
    ''' <summary>
    ''' Inventory table behind the grid, replaced on each reload. pUpdateData builds records from
    ''' it, and CellFormatting does nothing until it is set.
    ''' </summary>
    Private m_MemberProductInventoryTbl As CMemberProductInventoryTbl = Nothing
    ''' <summary>
    ''' Single-worker picker shown as an insight window. It is created on first use and reused
    ''' afterwards.
    ''' </summary>
    Private m_frmSalesWorkerSearch As frmSalesWorkerSearch = Nothing
    ''' <summary>
    ''' Separate picker instance, handed to frmWorkerMentionDetail when a product splits commission
    ''' among workers.
    ''' </summary>
    Private m_frmSalesWorkerSearch2 As frmSalesWorkerSearch = Nothing
    Private m_MsgSender As CMsgSender
    Private m_FormSetting As VIPCardLibrary.TFormSetting
    ''' <summary>
    ''' Per-product mention tables, looked up or added by product ID through SafeAdd.
    ''' </summary>
    Private m_ProductMentionDict As VIPCardLibrary.Products.CProductMentionDict

    ''' <summary>
    ''' CtlMemberInfo1 exists only after InitializeComponent, so its Init call must follow it. The
    ''' member table it receives is created first.
    ''' </summary>
    Public Sub New(ByVal nMemberID As Integer)
        m_InitMemberID = nMemberID
        m_MemberTbl = New CMemberTbl(g_App, True, False)
        InitializeComponent()
        CtlMemberInfo1.Init(m_MemberTbl, True)
    End Sub

    ''' <summary>
    ''' Creates the picker lazily, so its state persists between button clicks.
    ''' </summary>
    Private Function GetfrmSalesWorkerSearch() As frmSalesWorkerSearch
        If m_frmSalesWorkerSearch Is Nothing Then
            m_frmSalesWorkerSearch = New frmSalesWorkerSearch(1, VIPCardLibrary.Enums.lbeWorkerEnquiryType.搜索全部)
        End If
        Return m_frmSalesWorkerSearch
    End Function
    Private Function GetfrmSalesWorkerSearch2() As frmSalesWorkerSearch
        If m_frmSalesWorkerSearch2 Is Nothing Then
            m_frmSalesWorkerSearch2 = New frmSalesWorkerSearch(1, VIPCardLibrary.Enums.lbeWorkerEnquiryType.搜索全部)
        End If
        Return m_frmSalesWorkerSearch2
    End Function

    ''' <summary>
    ''' Rebuilds the grid from the current member's inventory. The grid is cleared when there is no
    ''' order or no member record. New columns are inserted at these positions: the checkbox before
    ''' ProductID, DeductQty after Quantity, worker ID after DeductQty, the hidden pointed flag, the
    ''' search button, and Note after Cut_Off_Date. Every column is then locked except
    ''' ProductSelected, DeductQty and Note. Expired rows are labelled in Note.
    ''' </summary>
    Private Sub LoadExistProductCount()
        If m_CountConsumeHeaderFormula Is Nothing Then
            grd.Clear()
        ElseIf Not m_CountConsumeHeaderFormula.MemberRecord Is Nothing Then
            grd.AllowUserToAddRows = False
            grd.ReadOnly = False
            Dim ProductInventory As New CMemberProductInventoryTbl(g_App, m_CountConsumeHeaderFormula.MemberRecord)
            ' Kept in the field so pUpdateData and CellFormatting work on the same table that
            ' filled the grid.
            m_MemberProductInventoryTbl = ProductInventory
            ProductInventory.FillGridByMemberID(m_CountConsumeHeaderFormula.MemberRecord.MemberID, grd)
            With Me.grd
                .BeginUpdate()
                .ReadOnly = False
                Dim c As lbnCommon.ExportedColumn

                c = .Columns.Item("ProductID")
                ' Inserting at ProductID's index places the checkbox just before it.
                c = .Columns.Insert("ProductSelected", c.Index)
                c.Text = "选择"
                c.ColumnType = Enums.NetGridColumnType.CheckBox
                c = .Columns.Item("Quantity")
                c.Text = "可用次数"
                c = .Columns.Insert("DeductQty", c.Index + 1)
                c.Text = "扣除次数"
                ' DeductQty is fetched again so the worker column is inserted directly after it.
                c = grd.Columns.Item("DeductQty")
                c = grd.Columns.Insert(C_SalesWorkerID, c.Index + 1)
                c.Text = "服务员工"
                ' Hidden column holding the "pointed" flag, which travels with the worker ID to
                ' and from the picker.
                c = grd.Columns.Insert("SalesWorkerPointed", c.Index + 1)
                c.Visible = False
                c.Text = "指定"

                c = grd.Columns.Insert("FindWorkerBtn", c.Index + 1)
                c.ColumnType = Enums.NetGridColumnType.Button
                c.Text = "..."
                ' The button column takes a third of the default width.
                c.Width = grd.Columns.DefaultColumnWidth / 3

                c = .Columns.Item("Cut_Off_Date")
                c = .Columns.Insert("Note", c.Index + 1)
                c.Text = "备注"

                .EditorManager.EditMode = Enums.NetGridEditMode.AutoEdit
                .AutoResizeColumns()
                .ExpandLastColumnWidth = True
                Dim i As Integer
                ' All columns are locked first and three are reopened. The worker column therefore
                ' stays read-only and can only change through the "..." button.
                With .Columns()
                    For i = 0 To .UBound()
                        .Item(i).ReadOnly = True
                    Next
                    .Item("ProductSelected").ReadOnly = False
                    .Item("DeductQty").ReadOnly = False
                    .Item("Note").ReadOnly = False
                End With
                ' Today's formatted date, compared against each row's expiry below.
                Dim d As Date = CFormat.FormatDate(Now)
                Dim dExpire As Date
                For i = 0 To grd.Rows.UBound
                    With grd.Rows(i)
                        dExpire = .Item("Cut_Off_Date").Value
                        ' An expiry earlier than MinUsedDate means no expiry (CellFormatting shows
                        ' it as permanent), so the empty branch leaves Note blank. The comparison
                        ' is strict: an expiry of yesterday marks the row 已过期, while an expiry
                        ' equal to d does not.
                        If dExpire < CFormat.MinUsedDate Then

                        ElseIf d > dExpire Then
                            .Item("Note").Text = "已过期"
                        End If
                    End With
                Next
                .EndUpdate(True)
            End With
        Else
            grd.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Saves the auto-print and auto-send checkbox states registered in OnMyFormLoad.
    ''' </summary>
    Private Sub frmMemberCountConsume_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Not m_FormSetting Is Nothing Then
            m_FormSetting.StoreLastValues()
        End If
    End Sub

    ''' <summary>
    ''' Loading runs between BeginTask and EndTask. Any exception disables the form's controls and
    ''' shows the message, so a failed load leaves the form unusable.
    ''' </summary>
    Private Sub frmMemberCountConsume_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            g_App.DB.BeginTask()
            OnMyFormLoad()
        Catch ex As Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    ''' <summary>
    ''' A member ID from the constructor starts an order directly. Otherwise the card dialog is
    ''' shown, and a cancelled dialog falls back to a walk-in order for member 0. Checkbox settings
    ''' are restored only after the order and grid exist.
    ''' </summary>
    Public Sub OnMyFormLoad()
        m_ProductTbl = New CProductTbl(g_App, lbeProductType.会员服务项目, True)
        m_ProductMentionDict = New CProductMentionDict(m_ProductTbl)
        CGridFormat.InitNetGrid(grd)
        If m_InitMemberID > 0 Then
            CreateEmptySalesOrder(m_InitMemberID, True)
        ElseIf Not pGetCard() Then
            CreateEmptySalesOrder(0, True)
        End If
        m_FormSetting = New VIPCardLibrary.TFormSetting(g_App, Me)
        m_FormSetting.Add(chkAutoPrint)
        m_FormSetting.Add(chkAutoSendMsg)
        m_FormSetting.ReadlastValues()
        TCommonOperation.gSetAotoSendMsgControl(chkAutoSendMsg)

    End Sub

    ''' <summary>
    ''' Expired rows are refused with a message before any worker picker opens; an expiry below
    ''' MinUsedDate counts as never expiring.
    ''' </summary>
    Private Sub grd_CellButtonClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grd.CellButtonClick
        If grd.RowIsValid(e.RowIndex) Then
            With grd.Rows.Item(e.RowIndex)
                Dim dExpire As Date
                dExpire = .Item("Cut_Off_Date").Value
                If dExpire < CFormat.MinUsedDate Then

                ElseIf CFormat.FormatDate(Now) > dExpire Then
                    MsgBox("该消费项目已过期！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                    Exit Sub
                End If
            End With
        End If
        Select Case grd.Columns(e.ColumnIndex).Name
            Case "FindWorkerBtn"  '选择服务员工
                With grd.Rows(e.RowIndex)
                    Dim nProductID As Integer = .Item("ProductID").Value
                    Dim nSalesWorkerID As Integer = .Item(C_SalesWorkerID).Value
                    Dim bSalesWorkerPointed As Boolean = .Item("SalesWorkerPointed").Value


                    If g_App.RegistryInfo.MustMultiMention Then '如果开启了服务员按比例提成，则多个服务员需要指定提成比例的分配 
                        ' SafeAdd returns the product's mention table. Rows in it mean commission
                        ' for this product is split among several workers, so the detail form is
                        ' used instead of the single picker.
                        Dim ProductMentionDictItem As CProductMentionTblEx = Me.m_ProductMentionDict.SafeAdd(nProductID)
                        If ProductMentionDictItem.Rows.Count > 0 Then
                            ' The per-row split lives in the row's Tag. It is created on first
                            ' use, so reopening the dialog edits the same split, and pUpdateData
                            ' later copies it into the order line.
                            Dim dictWorker As CProductMentionTblEx = CType(.Tag, CProductMentionTblEx)
                            If dictWorker Is Nothing Then
                                dictWorker = New CProductMentionTblEx(g_App, nProductID)
                                .Tag = dictWorker
                            End If
                            Dim frm As New frmWorkerMentionDetail(ProductMentionDictItem, Me.GetfrmSalesWorkerSearch2, dictWorker)
                            Me.grd.ShowChildForm(frm, False, True)

                            ' After OK, the worker cell shows C_MultiMentioned if the split has
                            ' any worker, or 0 if it was emptied.
                            If frm.DialogResult = Windows.Forms.DialogResult.OK Then
                                If dictWorker.Rows.Count > 0 Then
                                    .Item(C_SalesWorkerID).Value = C_MultiMentioned
                                Else
                                    .Item(C_SalesWorkerID).Value = 0
                                End If
                                grd.RefreshMe()
                            End If
                        Else
                            ' Single-worker case: the picker receives the row's current worker ID
                            ' and pointed flag.
                            grd.ShowInsightWindow(Me.GetfrmSalesWorkerSearch, False)
                            Me.GetfrmSalesWorkerSearch.UpdateSelectedWorker(nSalesWorkerID, bSalesWorkerPointed)
                        End If

                    Else
                        grd.ShowInsightWindow(Me.GetfrmSalesWorkerSearch, False)
                        Me.GetfrmSalesWorkerSearch.UpdateSelectedWorker(nSalesWorkerID, bSalesWorkerPointed)
                    End If
                End With


        End Select
    End Sub

   
    ''' <summary>
    ''' Called with the chosen worker ID in sender and the pointed flag in e. An unchanged selection
    ''' does nothing. Otherwise both values are written, and a row with no deduction gets 1 and is
    ''' ticked. Example: DeductQty 0, worker 5 chosen → worker 5, DeductQty 1, selected.
    ''' </summary>
    Private Sub grd_InsightExecUserFunc(ByVal sender As Object, ByVal e As Object) Handles grd.InsightExecUserFunc
        Dim currentRow As lbnCommon.ExportedRow = grd.CurrentCell.Row
        Dim nSalesWorkerID As Integer = TxtToNum(currentRow.Item(C_SalesWorkerID).Value)
        Dim bSalesWorkerPointed As Boolean = currentRow.Item("SalesWorkerPointed").Value
        Dim nNewID As Integer = sender
        Dim bNewPointed As Boolean = e

        If (nNewID = nSalesWorkerID AndAlso bSalesWorkerPointed = bNewPointed) Then Exit Sub
        grd.BeginUpdate()
        currentRow.Item(C_SalesWorkerID).Value = nNewID
        currentRow.Item("SalesWorkerPointed").Value = bNewPointed
        If currentRow.Item("DeductQty").NumericValue = 0 Then
            currentRow.Item("DeductQty").NumericValue = 1
            currentRow.Item("ProductSelected").Value = True
        End If
        grd.EndUpdate(True)
    End Sub

    Private Sub btnGetCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetCard.Click
        pGetCard()
    End Sub

    ''' <summary>
    ''' Returns True only when a card was read and confirmed, in which case a new order for that
    ''' member replaces the current one.
    ''' </summary>
    Private Function pGetCard() As Boolean
        Dim frm As New frmGetMemberRecord()
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            CreateEmptySalesOrder(frm.MemberRecord.MemberID, True)
            Return True
        End If
        Return False
    End Function

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Manual print of the current order. The button is enabled only while the form is in the
    ''' stopped state.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If m_CountConsumeHeaderFormula Is Nothing Then Exit Sub
        Dim print As New CCountConsumePrint(m_CountConsumeHeaderFormula.SalesOrderHeaderRecord)
        Dim frm As New frmCommonPrint(print)
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Always writes a system log entry with the total count deducted. Printing happens only when
    ''' chkAutoPrint is ticked, and print errors are shown without affecting the completed checkout.
    ''' </summary>
    Private Sub PrintReportAuto()

        If m_CountConsumeHeaderFormula Is Nothing Then
            Exit Sub
        End If
        '得到消费项目与消费次数
        Dim nDeductQty As Integer = 0
        ' Sums DeductQty over every grid row, not only ticked ones. For example, rows of 2 and 1
        ' log "消费次数:3".
        For i As Integer = 0 To grd.Rows.UBound
            nDeductQty += CInt(grd.Rows(i).Item("DeductQty").NumericValue)
        Next

        Dim sLogText As String
        sLogText = m_CountConsumeHeaderFormula.MemberRecord.GetSysLogText & ",消费次数:" & nDeductQty
     
        g_App.AddSysLog(Enums.lbeLogOpType.MemberJiCi, sLogText)
        If Not chkAutoPrint.Checked Then Exit Sub
        Try
            Dim print As New CCountConsumePrint(m_CountConsumeHeaderFormula.SalesOrderHeaderRecord)
            Dim frm As New frmCommonPrint(print)
            frm.PrintReportAuto()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        End Try
    End Sub

   

    ''' <summary>
    ''' Shipping, CloseOrder, GenMemberIncreaseData and AddRecordsToBatchSubmit run before the
    ''' transaction opens; only CheckOutOrder runs inside it. Errors gathered in g_App.DB.Errors
    ''' cause a rollback and their display. An exception rolls back only if a transaction is open.
    ''' True is returned only after a commit.
    ''' </summary>
    Public Function QuickCheckout() As Boolean
        Try
            With m_CountConsumeHeaderFormula
                .Shipping()
                .CloseOrder()

                ' Generated after the order is closed; its StoredValueAmount is passed to
                ' CheckOutOrder inside the transaction.
                Dim IncreaseData As CIncreaseData = .GenMemberIncreaseData
                .AddRecordsToBatchSubmit()
                g_App.DB.BeginTransaction()
                '更新会员资料
                .CheckOutOrder(IncreaseData.StoredValueAmount)
                If g_App.DB.Errors.Count > 0 Then
                    g_App.DB.RollbackTransaction()
                    g_App.DB.DisplayErrorMsgIfExist()
                    Return False
                Else
                    g_App.DB.CommitTransaction()
                    Return True
                End If
            End With
        Catch ex As Exception
            If g_App.DB.isTransacting Then g_App.DB.RollbackTransaction()
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Printing is enabled exactly when editing and checkout are disabled.
    ''' </summary>
    ''' <summary>
    ''' A new count-consumption order for the member (0: walk-in customer), leaving the stopped state;
    ''' bUpdateFormControls shows them on the form.
    ''' </summary>
    Private Sub CreateEmptySalesOrder(ByVal nMemberID As Integer, ByVal bUpdateFormControls As Boolean)
        ' Leaving the stopped state re-enables the grid and checkout and disables print again
        ' before the new order is built.
        If m_IsStoppedState Then
            pEnableControls(True)
            m_IsStoppedState = False
        End If
        m_MemberRecord = gGetMemberRecord(m_MemberTbl, nMemberID)
        ' Fresh header record of type 计次消费单, paired with the member record just loaded.
        m_CountConsumeHeaderFormula = New CCountConsumeHeaderFormula(gNewOrderHeaderRecord(lbeSalesOrderType.计次消费单), m_MemberRecord)
        If bUpdateFormControls Then
            ' The grid is reloaded before the member panel, so the counts shown come from the
            ' newly loaded inventory.
            LoadExistProductCount()
            pUpdateFormControls()
        End If
    End Sub


    ''' <summary>
    ''' Called with False after a checkout that locks the form, and with True when
    ''' CreateEmptySalesOrder leaves that state.
    ''' </summary>
    Private Sub pEnableControls(ByVal bEnabled As Boolean)
        grd.Enabled = bEnabled
        btnPrint.Enabled = Not bEnabled
        btnCheckOut.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' Member details are shown only when an order exists.
    ''' </summary>
    Private Sub pUpdateFormControls()
        If Not m_CountConsumeHeaderFormula Is Nothing Then
            CtlMemberInfo1.SetValuesToControl(m_MemberRecord)
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the order from the grid. Detail rows and formula lines are cleared first, so
    ''' repeated calls do not accumulate. Only rows that are ticked and have DeductQty above 0
    ''' become lines. Each line takes code, name and price from a second product table and gets a
    ''' detail formula with any worker split. Returns True only if at least one line was added;
    ''' exceptions are shown and return False.
    ''' </summary>
    Private Function pUpdateData() As Boolean
        Try
            Dim records As CSalesOrderDetailTbl = m_CountConsumeHeaderFormula.SalesOrderHeaderRecord.OrderDetailTbl
            records.Rows.Clear()
            Dim ProductTbl2 As New CProductTbl(g_App, lbeProductType.计量单位, False)
            m_CountConsumeHeaderFormula.Clear()
            Dim nLineNum As Integer = 0
            For i As Integer = 0 To grd.Rows.UBound
                Dim currentRow As lbnCommon.ExportedRow = grd.Rows(i)
                If Not (CBool(currentRow.Item("ProductSelected").Value) AndAlso _
                        (CBool(TxtToNum(currentRow.Item("DeductQty").Value) > 0))) Then Continue For
                ' Line numbers run consecutively from 1 over included rows only, skipping rows
                ' that were left out.
                nLineNum += 1

                Dim MemberProductInventoryRecord As CMemberProductInventoryTbl.CMemberProductInventoryRecord = _
                                m_MemberProductInventoryTbl.NewRecord(lbeRecordState.rsModified)
                ' The inventory record copies its values from the grid row, giving the ProductID
                ' used for the product lookup below.
                MemberProductInventoryRecord.GetValuesFromGridRow(currentRow, False)

                Dim ProductRecord As CProductTbl.CProductRecord
                ProductRecord = ProductTbl2.NewRecord(lbeRecordState.rsModified)

                ProductRecord.ProductID = MemberProductInventoryRecord.ProductID
                ProductRecord.GetDetail()
                Dim SalesOrderDetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord
                SalesOrderDetailRecord = records.NewRecord(lbeRecordState.rsAdded)
                SalesOrderDetailRecord.LineNumber = nLineNum
                SalesOrderDetailRecord.ProductID = MemberProductInventoryRecord.ProductID
                SalesOrderDetailRecord.ProductCode = ProductRecord.ProductCode
                SalesOrderDetailRecord.ProductName = ProductRecord.ProductName
                SalesOrderDetailRecord.UnitPrice = ProductRecord.SalePrice
                ' The discounted price is set to the same SalePrice, so no discount is applied.
                SalesOrderDetailRecord.UnitPriceDiscount = ProductRecord.SalePrice
                SalesOrderDetailRecord.QtyOrdered = TxtToNum(currentRow.Item("DeductQty").Value)
                ' Remaining count after the deduction. Example: Quantity 10, DeductQty 3 →
                ' QtyOrdered 3, QtyShipped 7.
                SalesOrderDetailRecord.QtyShipped = TxtToNum(currentRow.Item("Quantity").Value) - SalesOrderDetailRecord.QtyOrdered
                SalesOrderDetailRecord.SalesWorkerID = 0
                ' The Tag links the order line back to the inventory record it was built from.
                SalesOrderDetailRecord.Tag = MemberProductInventoryRecord
                ' Overwrites the 0 set above with the grid value, which may be C_MultiMentioned
                ' (-999) when a split was chosen.
                SalesOrderDetailRecord.SalesWorkerID = CInt(currentRow.Item(C_SalesWorkerID).NumericValue)
                SalesOrderDetailRecord.SalesWorkerPointed = CBool(currentRow.Item("SalesWorkerPointed").Value)
                records.Rows.AddObject(SalesOrderDetailRecord, -1)


                Dim orderformula As New CCountConsumeDetailFormula(Me.m_CountConsumeHeaderFormula, SalesOrderDetailRecord, ProductRecord)
                m_CountConsumeHeaderFormula.Add(orderformula)

                ' The row's worker split, if any, is copied before CalculateFts so the line's
                ' calculation includes it.
                Dim dictWorker As CProductMentionTblEx = CType(currentRow.Tag, CProductMentionTblEx)
                If Not dictWorker Is Nothing Then
                    orderformula.ProductMentionTblWorker.CopyFrom(dictWorker)
                End If
                orderformula.CalculateFts()

            Next
            ' Header totals are calculated only after every detail formula has been added.
            m_CountConsumeHeaderFormula.CalculateFts()


            If records.Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Walk-in customers (IsFIT) are refused and asked to read a card. If no row qualifies, the
    ''' user is asked to enter counts. Otherwise checkout proceeds after a Yes/No confirmation.
    ''' </summary>
    Private Sub btnCheckOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckOut.Click
        If m_MemberRecord.IsFIT Then
            MsgBox("请读卡！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Exit Sub
        End If
        If pUpdateData() Then
            If MsgBox("要进行扣次操作吗？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, g_App.MsgBoxTitle) = MsgBoxResult.Yes Then
                If QuickCheckout() Then
                    MsgBox("会员扣次成功！", MsgBoxStyle.Exclamation, g_App.MsgBoxTitle)
                    ' A message is sent only when the box is ticked, the member is not a walk-in,
                    ' and the message supplier is enabled.
                    If chkAutoSendMsg.Checked AndAlso (Not m_MemberRecord.IsFIT) AndAlso g_App.MsgSupplier.MsgEnabled Then
                        pSendMemberMsg()
                    End If

                    PrintReportAuto()
                 
                    ' If this is neither a single-PC version nor set to stop after checkout, a new
                    ' order for the same member starts immediately and reloads the updated counts.
                    ' Otherwise the member record is refreshed and the form is locked, leaving
                    ' only print enabled.
                    If Not (g_App.VersionInfo.IsSinglePCVersion OrElse g_App.CoreParameter.PlaceParams.结帐后是否设置为停用状态 = lbeYesNo.Yes) Then
                        CreateEmptySalesOrder(m_MemberRecord.MemberID, True)
                    Else
                        m_CountConsumeHeaderFormula.MemberRecord.GetDetail()
                        m_CountConsumeHeaderFormula.MemberRecord.MemberDataRecord.GetDetail()
                        CtlMemberInfo1.SetValuesToControl(m_CountConsumeHeaderFormula.MemberRecord)
                        pEnableControls(False)
                        m_IsStoppedState = True

                    End If

                End If
            End If
        Else
            MsgBox("请输入消费次数！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        End If
    End Sub

   
    ''' <summary>
    ''' The sender is created on first use and reused for later checkouts.
    ''' </summary>
    Private Sub pSendMemberMsg()
        If m_MsgSender Is Nothing Then
            m_MsgSender = New CMsgSender(g_App)
        End If
        m_MsgSender.SendMemberConsumeMsg(C_FuncKey, m_MemberRecord.MemberID, m_CountConsumeHeaderFormula.SalesOrderHeaderRecord)
    End Sub

    ''' <summary>
    ''' Ticking a row with an empty DeductQty sets it to 1. Unticking clears DeductQty and resets
    ''' the worker ID to 0.
    ''' </summary>
    Private Sub grd_AfterCellChecked(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.CellAfterArgs) Handles grd.AfterCellChecked
        If grd.RowIsValid(e.RowIndex) Then
            With grd.Rows(e.RowIndex)
                If CBool(.Item("ProductSelected").Value) Then
                    If .Item("DeductQty").IsNullOrEmpty Then
                        .Item("DeductQty").Value = 1
                    End If
                Else
                    .Item("DeductQty").Value = Nothing
                    .Item(C_SalesWorkerID).Value = 0
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Cancels ticking on expired rows, using the same expiry rule as LoadExistProductCount.
    ''' </summary>
    Private Sub grd_BeforeCellChecked(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.CellBeforeArgs) Handles grd.BeforeCellChecked
        If grd.RowIsValid(e.RowIndex) Then
            With grd.Rows(e.RowIndex)
                Dim dExpire As Date
                dExpire = .Item("Cut_Off_Date").Value
                If dExpire < CFormat.MinUsedDate Then

                ElseIf CFormat.FormatDate(Now) > dExpire Then
                    e.Cancel = True
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Cancels editing any cell of an expired row.
    ''' </summary>
    Private Sub grd_CellBeginEdit(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.CellBeforeArgs) Handles grd.CellBeginEdit
        If grd.RowIsValid(e.RowIndex) Then
            With grd.Rows(e.RowIndex)
                Dim dExpire As Date
                dExpire = .Item("Cut_Off_Date").Value
                If dExpire < CFormat.MinUsedDate Then

                ElseIf CFormat.FormatDate(Now) > dExpire Then
                    e.Cancel = True
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Changes only what is displayed. An expiry below MinUsedDate shows " 永久有效". Other columns are
    ''' mapped first through system fill items found by column name, and then through the inventory
    ''' field's combo items; column names are compared in lower case.
    ''' </summary>
    Private Sub grd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grd.CellFormatting
        If m_MemberProductInventoryTbl Is Nothing Then Exit Sub
        Dim sColName As String = LCase(e.Cell.Column.Name)

        If sColName = "cut_off_date" Then
            If CDate(e.Value) < CFormat.MinUsedDate Then
                e.Value = " 永久有效"
            End If
        Else
            Dim fillitems As TIntKeyValueList = g_App.GetSysFillItems(e.Cell.Column.Name)
            If Not fillitems Is Nothing Then
                e.Value = fillitems.GetValue(CInt(e.Value))
                Exit Sub
            End If
            Dim field As TField = Nothing
            If m_MemberProductInventoryTbl.Fields.TryGetValue(e.Cell.Column.Name, field) Then
                If field.HasComboBoxFillItems Then
                    e.Value = field.ComboBoxFillItems.GetValue(CInt(e.Value))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the checkbox in step with DeductQty after each edit: entering 2 ticks the row, and
    ''' entering 0 or clearing the cell unticks it.
    ''' </summary>
    Private Sub grd_CellValidated(ByVal sender As Object, ByVal e As lbnCommon.CellEventArgs) Handles grd.CellValidated
        If grd.RowIsValid(e.RowIndex) Then
            With grd.Rows(e.RowIndex)
                If TxtToNum(.Item("DeductQty").Value) > 0 Then
                    .Item("ProductSelected").Value = True
                Else
                    .Item("ProductSelected").Value = False
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Rejects a value larger than the row's available Quantity. Example: Quantity 5, entering 6 is
    ''' cancelled with a message, while 5 is accepted.
    ''' </summary>
    Private Sub grd_CellValidating(ByVal sender As Object, ByVal e As lbnCommon.ValidatingCellEventArgs) Handles grd.CellValidating
        If grd.RowIsValid(e.RowIndex) Then
            With grd.Rows(e.RowIndex)
                Dim nValue As Single = TxtToNum(e.NewValue)
                If nValue > TxtToNum(.Item("Quantity").Value) Then
                    e.Cancel = True
                    MsgBox("消费次数>拥有次数！")
                   
                End If
            End With
        End If
    End Sub

    Private Sub grd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Load

    End Sub
End Class
