' Tops up a member's stored value, either from one of the member grade's store-value rules picked
' in a grid (first tab) or from a typed amount that the grade's quick-store table matches to a
' give percentage (second tab). Load keeps one or both tabs according to the store-mode parameter
' and then picks a member from the given ID, from the card dialog, or as a walk-in with ID 0.
' CreateEmptySalesOrder builds a new pair of order formulas for that member and refreshes the
' grid, the amount range and the member panel. Storing puts the chosen sales worker on both
' formulas and runs the selected tab's path: set the rule, calculate, then show the payment
' dialog. On OK it sends a message, logs and prints, and may enter a stopped state that disables
' input until another member is loaded.
Option Strict On

Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.Order
Imports VIPCardLibrary.Formulas
Imports VIPCardLibrary.WebDesk
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sys
Imports VIPCardLibrary.Sys.Msg
Imports VIPCardLibrary.HumanResources

Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUtilities
Imports beldeLio.Enums
Imports beldeLio.lbnCommon
Imports VIPCardForms.Printing.Operations

Public Class frmMemberStoreValue

    ''' <summary>
    ''' Passed to the message sender as the function key when a top-up message is sent.
    ''' </summary>
    Private Const C_FuncKey As String = "opMemberStoreVal"
    ''' <summary>
    ''' The member record is replaced on each CreateEmptySalesOrder, and btnStore refuses to run
    ''' while it is a walk-in (IsFIT) record.
    ''' </summary>
    Private m_MemberTbl As VIPCardLibrary.Sales.CMemberTbl = Nothing
    Private m_MemberRecord As VIPCardLibrary.Sales.CMemberTbl.CMemberRecord = Nothing

    ''' <summary>
    ''' Bounds used by the amount validation; they stay 0 until pUpdateFormControls reads them from
    ''' the quick-store table, so until then any positive amount is rejected as too large.
    ''' </summary>
    Private m_StoredMinVal As Single = 0
    Private m_StoredMaxVal As Single = 0
    ''' <summary>
    ''' Both formulas are always rebuilt together around the same member record. btnStore writes the
    ''' worker to both, so neither may be Nothing when it runs.
    ''' </summary>
    Private m_RuleStoreHeaderFormula As CRuleStoreHeaderFormula
    Private m_QuickStoreHeaderFormula As CQuickStoreHeaderFormula

    ''' <summary>
    ''' Zero means Load asks for a card instead of loading a member directly.
    ''' </summary>
    Private m_InitMemberID As Integer = 0
    Private m_WorkerTbl As CWorkerTbl
    Private m_MemberUpgradeTbl As CMemberUpgradeTbl = Nothing
    ''' <summary>
    ''' Set after a completed top-up when the form locks its inputs; F3 is ignored while it is set,
    ''' and CreateEmptySalesOrder clears it.
    ''' </summary>
    Private m_IsStoppedState As Boolean = False

    Private m_MsgSender As CMsgSender = Nothing

    Private m_FormSetting As TFormSetting

    ''' <summary>
    ''' A page removed from TabPages is no longer disposed along with the form, so FormClosed
    ''' disposes it.
    ''' </summary>
    Private m_RemovedTabPage As TabPage = Nothing
    ''' <summary>
    ''' Scratch rule record, created on first use and refilled for each grid row entered; it is only
    ''' used to produce the rule description.
    ''' </summary>
    Private m_Record3 As CMemberGradeStoreValueRuleTbl.CMemberGradeStoreValueRuleRecord

    ''' <summary>
    ''' Sets up a walk-in member record as the table's current record before the designer controls
    ''' are built, so the member panel is initialised against a table that already has a record.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        Me.m_MemberTbl = New CMemberTbl(g_App, True, False)
        Me.m_MemberRecord = New CMemberTbl.CMemberFITRecord(Me.m_MemberTbl)
        Me.m_MemberTbl.CurRecord = Me.m_MemberRecord
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.CtlMemberInfo1.Init(Me.m_MemberTbl, True)
    End Sub

    ''' <summary>
    ''' Only remembers the ID here; the member record and both formulas are created later, when Load
    ''' calls CreateEmptySalesOrder.
    ''' </summary>
    Public Sub New(ByVal nMemberID As Integer)
        MyBase.New()
        Me.m_InitMemberID = nMemberID
        Me.m_MemberTbl = New CMemberTbl(g_App, True, False)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.CtlMemberInfo1.Init(Me.m_MemberTbl, True)

    End Sub

    Private Sub frmMemberStoreValue_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        If Me.m_RemovedTabPage IsNot Nothing Then
            Me.m_RemovedTabPage.Dispose()
            Me.m_RemovedTabPage = Nothing
        End If
        ' Saves the auto-print and auto-message checkbox states that Load restores with
        ' ReadlastValues.
        Me.m_FormSetting.StoreLastValues()

    End Sub

    ''' <summary>
    ''' KeyPreview is on, so the form sees these keys first. The handlers are called directly; F3 is
    ''' skipped in the stopped state, where its button is disabled.
    ''' </summary>
    Private Sub frmMemberStoreValue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode

            Case Keys.F1
                Me.btnGetCard_Click(sender, e)
            Case Keys.F2
                Me.btnPrint_Click(sender, e)
            Case Keys.F3
                If Not m_IsStoppedState Then Me.btnStore_Click(sender, e)
            Case Keys.F6
                Me.btnOpenMoneyBox_Click(sender, e)
            Case Keys.Escape
                Me.btnExit_Click(sender, e)
        End Select
    End Sub

    Private Sub frmMemberStoreValue_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        ' All loading runs inside one database task. Any error is shown in a message box and the
        ' form stays open, possibly without a member loaded.
        g_App.DB.BeginTask()
        Try
            Me.grd3.Clear()
            CGridFormat.InitNetGrid(Me.grd3)

            ' Parameters are re-read so that the mode switch below sees the current setting.
            g_App.CoreParameter.Refresh()

            Select Case g_App.CoreParameter.OtherParams.会员充值模式
                Case lbeMemberStoreMode.批量充值

                    ' In batch mode only the rule page stays; index 1 is the quick page.
                    Me.m_RemovedTabPage = Me.TabPage2
                    Me.TabControl1.TabPages.RemoveAt(1)
                Case lbeMemberStoreMode.快捷筐值

                    Me.m_RemovedTabPage = Me.TabPage1
                    ' The remaining page is selected before the selected one goes: under Mono,
                    ' removing the selected page leaves the tab control showing no page.
                    Me.TabControl1.SelectedTab = Me.TabPage2
                    Me.TabControl1.TabPages.RemoveAt(0)
                Case Else
                    Me.m_RemovedTabPage = Nothing
            End Select

            Me.m_WorkerTbl = New CWorkerTbl(g_App, False, g_App.CurrentUser, True)
            ' The combo's display texts are mapped back to worker IDs in btnStore_Click through
            ' GetKey.
            Me.m_WorkerTbl.Fields.Item("WorkerID").ComboBoxFillItems.AddFrom(Me.m_WorkerTbl.SalesWorkerIDComboBoxFillItems(True), True)
            Me.m_WorkerTbl.Fields.Item("WorkerID").AttachControl(Me.txtSalesWorkerNo)
            Me.txtSalesWorkerNo.LabelText = "选择员工："
            ' A given ID is loaded directly. Otherwise the card dialog is shown, and if it is
            ' cancelled a walk-in order with member ID 0 is created, so the form always tries to
            ' end up with formulas in place.
            If Me.m_InitMemberID > 0 Then
                CreateEmptySalesOrder(Me.m_InitMemberID, True)
            Else
                If Not Me.pGetCard() Then
                    CreateEmptySalesOrder(0, True)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try

        ' Runs outside the Try block, so the checkbox states are restored even when loading
        ' failed.
        Me.m_FormSetting = New TFormSetting(g_App, Me)
        Me.m_FormSetting.Add(Me.chkAutoPrint)
        Me.m_FormSetting.Add(Me.chkAutoSendMsg)
        Me.m_FormSetting.ReadlastValues()
        TCommonOperation.gSetAotoSendMsgControl(Me.chkAutoSendMsg)
    End Sub

    ''' <summary>
    ''' Live preview of the quick top-up total. The guard tests the rule formula, but the quick
    ''' formula is always created alongside it.
    ''' </summary>
    Private Sub txtStoredValueAmountFrom_EditorTextChanged(ByVal sender As System.Object, _
                                              ByVal e As System.EventArgs) _
                                    Handles txtStoredValueAmountFrom.EditorTextChanged

        If Me.m_RuleStoreHeaderFormula IsNot Nothing Then
            Dim fStoredAmount As Double
            Dim oQuickRecord As CMemberGradeQuickStoreValueTbl.CMemberGradeQuickStoreValueRecord
            fStoredAmount = TxtToNum(CStr(Me.txtStoredValueAmountFrom.EditorValue))

            ' With no matching quick-store row, the give percentage falls back to 0, so the total
            ' equals the typed amount.
            oQuickRecord = Me.m_QuickStoreHeaderFormula.MemberGradeTbl.MemberGradeQuickStoreValueTbl.FindByStoredValue(CType(fStoredAmount, Single))
            If oQuickRecord Is Nothing Then
                Me.txtGivePercent.EditorValue = 0

            Else
                Me.txtGivePercent.EditorValue = oQuickRecord.GivePercent
            End If
            Dim GivePercent As Single
            GivePercent = CType(TxtToNum(CStr(Me.txtGivePercent.EditorValue)), Single)
            ' For example, typing 100 with a 10% give percentage gives 100 × (1 + 10/100) = 110,
            ' shown as "110 元".
            Me.txtTotalAmount.EditorValue = CStr(Math.Round(fStoredAmount * (1 + GivePercent / 100), 2)) & " 元"

        End If

    End Sub

    ''' <summary>
    ''' An empty box is allowed through. An amount outside the min–max range is cleared and Cancel
    ''' keeps focus in the box; for example, with a range of 50~1000, typing 20 shows "too small".
    ''' </summary>
    Private Sub txtStoredValueAmountFrom_EditorValidating(ByVal sender As Object, _
                                                 ByVal e As System.ComponentModel.CancelEventArgs) _
                    Handles txtStoredValueAmountFrom.EditorValidating

        Dim fVal As Single
        If Len(Me.txtStoredValueAmountFrom.EditorValue) < 1 Then Exit Sub

        fVal = CType(TxtToNum(CStr(Me.txtStoredValueAmountFrom.EditorValue)), Single)
        If fVal < Me.m_StoredMinVal Then
            MsgBox("充值金额太小了！", MsgBoxStyle.Critical)
            Me.txtStoredValueAmountFrom.EditorValue = ""
            e.Cancel = True
            Exit Sub
        End If
        If fVal > Me.m_StoredMaxVal Then
            MsgBox("充值金额太大了！", MsgBoxStyle.Critical)
            Me.txtStoredValueAmountFrom.EditorValue = ""
            e.Cancel = True
            Exit Sub
        End If

    End Sub

    Private Sub btnGetCard_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) _
                        Handles btnGetCard.Click

        Me.pGetCard()
    End Sub

    ''' <summary>
    ''' Returns whether a member was chosen. Load uses False to fall back to a walk-in, while the
    ''' button ignores it, so cancelling keeps the current member.
    ''' </summary>
    Private Function pGetCard() As Boolean
        Dim frmGet As New frmGetMemberRecord()
        If frmGet.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.CreateEmptySalesOrder(frmGet.MemberRecord.MemberID, True)
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub btnExit_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) _
                Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) _
                  Handles btnPrint.Click

        ' Prints the order header of whichever tab is selected. The button is enabled only in the
        ' stopped state, but F2 reaches this handler directly at any time.
        Dim sName As String = Me.TabControl1.SelectedTab.Name
        Select Case sName

            Case Me.TabPage1.Name
                If Me.m_RuleStoreHeaderFormula Is Nothing Then Return
                Dim oPrint As New CStoreValuePrint(Me.m_RuleStoreHeaderFormula.SalesOrderHeaderRecord)
                Dim frm As New frmCommonPrint(oPrint)
                frm.ShowDialog()

            Case Me.TabPage2.Name
                If Me.m_QuickStoreHeaderFormula Is Nothing Then Return
                Dim oPrint As New CStoreValuePrint(Me.m_QuickStoreHeaderFormula.SalesOrderHeaderRecord)
                Dim frm As New frmCommonPrint(oPrint)
                frm.ShowDialog()

        End Select


    End Sub

    ''' <summary>
    ''' Called after a successful payment. The log entry is always written first; printing happens
    ''' without a dialog only when auto-print is checked.
    ''' </summary>
    Private Sub PrintReportAuto()
        pAddSysLog()
        If Not Me.chkAutoPrint.Checked Then
            Return
        End If

        Dim sName As String = Me.TabControl1.SelectedTab.Name
        Select Case sName

            Case Me.TabPage1.Name
                If Me.m_RuleStoreHeaderFormula Is Nothing Then Return
                Try
                    Dim oPrint As New CStoreValuePrint(Me.m_RuleStoreHeaderFormula.SalesOrderHeaderRecord)
                    Dim frm As New frmCommonPrint(oPrint)
                    frm.PrintReportAuto()
                    ' The cash drawer pops only when it is enabled and auto-popup is set; a print
                    ' error is reported but the stored order stands.
                    If g_App.Hardware.HardwareSettingRecord.MoneyBoxEnabled = lbeYesNo.Yes AndAlso g_App.Hardware.HardwareSettingRecord.MoneyBoxAutoPopup > 0 Then
                        btnOpenMoneyBox_Click(Me, Nothing)
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                End Try
            Case Me.TabPage2.Name
                If Me.m_QuickStoreHeaderFormula Is Nothing Then Return
                Try
                    Dim oPrint As New CStoreValuePrint(Me.m_QuickStoreHeaderFormula.SalesOrderHeaderRecord)
                    Dim frm As New frmCommonPrint(oPrint)
                    frm.PrintReportAuto()
                    If g_App.Hardware.HardwareSettingRecord.MoneyBoxEnabled = lbeYesNo.Yes AndAlso g_App.Hardware.HardwareSettingRecord.MoneyBoxAutoPopup > 0 Then
                        btnOpenMoneyBox_Click(Me, Nothing)
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                End Try
        End Select
    End Sub

    Private Sub pAddSysLog()
        Dim s As String = ""
        Dim sName As String = Me.TabControl1.SelectedTab.Name
        Select Case sName

            Case Me.TabPage1.Name
                If Me.m_RuleStoreHeaderFormula Is Nothing Then Return

                Dim oHeader As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
                oHeader = Me.m_RuleStoreHeaderFormula.SalesOrderHeaderRecord
                ' The log text is the member's own log text plus the header's discounted total and
                ' stored score quantity.
                s = Me.m_RuleStoreHeaderFormula.MemberRecord.GetSysLogText() & ",规则充值:" & CStr(oHeader.TotalAmountDiscount) & "元,积分:" & CStr(oHeader.StoredScoreQty) & "分"
                oHeader = Nothing
                g_App.AddSysLog(lbeLogOpType.SalesOp, s)

            Case Me.TabPage2.Name
                If Me.m_QuickStoreHeaderFormula Is Nothing Then Return

                Dim oHeader As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
                oHeader = Me.m_QuickStoreHeaderFormula.SalesOrderHeaderRecord
                s = Me.m_QuickStoreHeaderFormula.MemberRecord.GetSysLogText() & ",快速充值:" & CStr(oHeader.TotalAmountDiscount) & "元,积分:" & CStr(oHeader.StoredScoreQty) & "分"
                oHeader = Nothing
                g_App.AddSysLog(lbeLogOpType.SalesOp, s)

        End Select

    End Sub

    Private Sub btnStore_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) _
                    Handles btnStore.Click
        ' Top-ups need a real member; a walk-in record is refused.
        If Me.m_MemberRecord.IsFIT() Then

            MsgBox("请读卡！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Exit Sub
        End If
        Try

            ' Turns the combo text back into a worker ID; the same ID goes onto both formulas
            ' because the selected tab only decides afterwards which one is used.
            Dim nSalesWorkerID As Integer = Me.m_WorkerTbl.Fields.Item("WorkerID").ComboBoxFillItems.GetKey(CStr(Me.txtSalesWorkerNo.EditorValue))


            Me.m_RuleStoreHeaderFormula.SalesOrderHeaderRecord.SalesWorkerID = nSalesWorkerID
            Me.m_QuickStoreHeaderFormula.SalesOrderHeaderRecord.SalesWorkerID = nSalesWorkerID

            Dim sName As String = Me.TabControl1.SelectedTab.Name
            Select Case sName

                Case Me.TabPage1.Name
                    Me.pRuleStoreValue()
                Case Me.TabPage2.Name
                    Me.pQuickStoreValue()
            End Select
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        End Try

    End Sub

    ''' <summary>
    ''' Stores value by the rule in the grid's current row.
    ''' </summary>
    Private Sub pRuleStoreValue()

        Dim oDetailRecord As CMemberGradeStoreValueRuleTbl.CMemberGradeStoreValueRuleRecord
        Dim oRow As ExportedRow

        oRow = Me.grd3.Rows.Item(Me.grd3.CurrentRowIndex)

        ' A fresh rule record is filled from the current row each time, so the charge matches what
        ' is shown even if the grid was edited.
        oDetailRecord = CType(Me.m_RuleStoreHeaderFormula.MemberGradeTbl.MemberGradeStoreValueRuleTbl.NewRecord(CType(4, lbeRecordState)), CMemberGradeStoreValueRuleTbl.CMemberGradeStoreValueRuleRecord)
        oDetailRecord.GetValuesFromGridRow(oRow, True)
        ' A rule with no positive amount is skipped silently, with no message.
        If oDetailRecord.StoredValueAmount > 0 Then
            Me.m_RuleStoreHeaderFormula.SetStoredRule(oDetailRecord)


            ' Totals are calculated before the payment dialog, which receives both the formula and
            ' its header.
            Me.m_RuleStoreHeaderFormula.CalculateFts()

            Dim oArg As New CTermsPaymentArgs(Me.m_RuleStoreHeaderFormula, Me.m_RuleStoreHeaderFormula.SalesOrderHeaderRecord)
            Dim frm As New frmTermsPayment(oArg)
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim s As String = ""
                ' Only after payment is confirmed is the member offered an automatic grade
                ' upgrade.
                Me.OnMemberAutoUpgrade(Me.m_RuleStoreHeaderFormula.MemberRecord, s)
                ' A message is sent only when the box is checked, the member is not a walk-in, and
                ' the message supplier is enabled.
                If Me.chkAutoSendMsg.Checked AndAlso Not Me.m_MemberRecord.IsFIT _
                   AndAlso g_App.MsgSupplier.MsgEnabled Then
                    Me.pSendMemberMsg(Me.m_RuleStoreHeaderFormula)
                End If

                Me.PrintReportAuto()

                ' On a single-PC version, or when the place parameter asks for it, the member is
                ' re-read to show the new balance, inputs are locked, and only Print stays
                ' enabled.
                If g_App.VersionInfo.IsSinglePCVersion OrElse g_App.CoreParameter.PlaceParams.结帐后是否设置为停用状态 = lbeYesNo.Yes Then

                    Me.m_RuleStoreHeaderFormula.MemberRecord.GetDetail()
                    Me.m_RuleStoreHeaderFormula.MemberRecord.MemberDataRecord.GetDetail()
                    Me.CtlMemberInfo1.SetValuesToControl(Me.m_RuleStoreHeaderFormula.MemberRecord)
                    Me.pEnableControls(False)
                    Me.m_IsStoppedState = True
                End If


            End If

        End If

    End Sub

    Private Sub pQuickStoreValue()

        ' Stores the typed amount. A zero or non-numeric amount leads to the prompt at the end
        ' instead.
        Dim fStoredAmount As Single = CType(TxtToNum(CStr(Me.txtStoredValueAmountFrom.EditorValue)), Single)
        Dim oQuickRecord As CMemberGradeQuickStoreValueTbl.CMemberGradeQuickStoreValueRecord = Nothing
        If fStoredAmount > 0 Then
            ' The matching quick-store record may be Nothing; it is passed to SetStoredRule as it
            ' is. This path does not call OnMemberAutoUpgrade.
            oQuickRecord = Me.m_QuickStoreHeaderFormula.MemberGradeTbl.MemberGradeQuickStoreValueTbl.FindByStoredValue(fStoredAmount)
            Me.m_QuickStoreHeaderFormula.SetStoredRule(fStoredAmount, oQuickRecord)

            Me.m_QuickStoreHeaderFormula.CalculateFts()

            Dim oArg As New CTermsPaymentArgs(Me.m_QuickStoreHeaderFormula, Me.m_QuickStoreHeaderFormula.SalesOrderHeaderRecord)
            Dim frm As New frmTermsPayment(oArg)
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then

                If Me.chkAutoSendMsg.Checked AndAlso Not Me.m_MemberRecord.IsFIT _
                   AndAlso g_App.MsgSupplier.MsgEnabled Then
                    Me.pSendMemberMsg(Me.m_QuickStoreHeaderFormula)
                End If

                Me.PrintReportAuto()

                ' Same locking rule as the rule path, applied to the quick formula's member
                ' record.
                If g_App.VersionInfo.IsSinglePCVersion OrElse g_App.CoreParameter.PlaceParams.结帐后是否设置为停用状态 = lbeYesNo.Yes Then

                    Me.m_QuickStoreHeaderFormula.MemberRecord.GetDetail()
                    Me.m_QuickStoreHeaderFormula.MemberRecord.MemberDataRecord.GetDetail()
                    Me.CtlMemberInfo1.SetValuesToControl(Me.m_QuickStoreHeaderFormula.MemberRecord)
                    Me.pEnableControls(False)
                    Me.m_IsStoppedState = True
                End If
            End If
        Else
            MsgBox("请输入充值金额！", MsgBoxStyle.Critical)
            Me.txtStoredValueAmountFrom.Select()
        End If

    End Sub

    Private Sub pSendMemberMsg(ByVal oFormula As COrderHeaderFormulaBase)
        If Me.m_MsgSender Is Nothing Then Me.m_MsgSender = New CMsgSender(g_App)
        ' The ID comes from the form's member record, which is the same object both formulas were
        ' built with.
        Dim nMemberID As Integer = Me.m_MemberRecord.MemberID
        Me.m_MsgSender.SendMemberConsumeMsg(C_FuncKey, nMemberID, oFormula.SalesOrderHeaderRecord)

    End Sub

    Private Sub grd3_AfterRowEnter(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.RowAfterArgs) Handles grd3.AfterRowEnter

        ' Shows the entered row's rule description and ticks its checkbox. An invalid row, or no
        ' formula, just clears the description.
        If Me.grd3.RowIsValid(e.RowIndex) AndAlso Me.m_RuleStoreHeaderFormula IsNot Nothing Then

            With Me.grd3

                Dim oRow As beldeLio.lbnCommon.ExportedRow = .Rows.Item(e.RowIndex)
                If Me.m_Record3 Is Nothing Then
                    Me.m_Record3 = CType(Me.m_RuleStoreHeaderFormula.MemberGradeTbl.MemberGradeStoreValueRuleTbl.NewRecord(CType(4, lbeRecordState)), CMemberGradeStoreValueRuleTbl.CMemberGradeStoreValueRuleRecord)
                End If
                Me.m_Record3.GetValuesFromGridRow(oRow, False)
                Me.txtRule.Text = Me.m_Record3.GetDescription
                Me.pSelectRow(e.RowIndex)
            End With

        Else
            Me.txtRule.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Keeps the Selected checkbox column exclusive: nRow gets 1 and every other row gets 0, so an
    ''' out-of-range nRow clears all of them. Nothing happens before pUpdateFormControls has
    ''' inserted the column.
    ''' </summary>
    Private Sub pSelectRow(ByVal nRow As Integer)

        With Me.grd3
            If Not .Columns.Contains("Selected") Then Exit Sub

            Dim nIndex As Integer
            ' The update is batched so the grid repaints once, after all rows are set.
            .BeginUpdate()
            For nIndex = 0 To .Rows.UBound
                If nIndex = nRow Then
                    .Rows.Item(nIndex).Item("Selected").Value = 1
                Else
                    .Rows.Item(nIndex).Item("Selected").Value = 0
                End If

            Next
            .EndUpdate(True)
        End With

    End Sub

    ''' <summary>
    ''' New top-up orders (by the grade's rules and quick) for the member (0: walk-in customer), leaving the stopped state;
    ''' bUpdateFormControls shows them on the form.
    ''' </summary>
    Private Sub CreateEmptySalesOrder(ByVal nMemberID As Integer, ByVal bUpdateFormControls As Boolean)
        If m_IsStoppedState Then
            pEnableControls(True)
            m_IsStoppedState = False
        End If
        ' Each call replaces the member record and both formulas, so any unstored rule or amount
        ' is discarded.
        m_MemberRecord = gGetMemberRecord(m_MemberTbl, nMemberID)
        ' Two separate header records of the same order type, both sharing one member record.
        m_RuleStoreHeaderFormula = New CRuleStoreHeaderFormula(gNewOrderHeaderRecord(lbeSalesOrderType.ChargePoint), m_MemberRecord)
        m_QuickStoreHeaderFormula = New CQuickStoreHeaderFormula(gNewOrderHeaderRecord(lbeSalesOrderType.ChargePoint), m_MemberRecord)
        ' Clears the amount without touching the give percentage or total text.
        Me.txtStoredValueAmountFrom.EditorValue = ""
        If bUpdateFormControls Then pUpdateFormControls()
    End Sub


    Private Sub pEnableControls(ByVal bEnabled As Boolean)
        Me.grd3.Enabled = bEnabled
        Me.txtStoredValueAmountFrom.Enabled = bEnabled
        Me.btnStore.Enabled = bEnabled
        ' Print is the inverse of the inputs, so it is available only after a completed top-up.
        Me.btnPrint.Enabled = Not bEnabled
    End Sub

    Private Sub pUpdateFormControls()
        If Me.m_RuleStoreHeaderFormula Is Nothing Then Exit Sub

        ' Refills the grid from the current grade's rule table, then inserts the checkbox column
        ' at position 0 after the fill.
        TGridOP.gFillGridFromTable(Me.grd3, Me.m_RuleStoreHeaderFormula.MemberGradeTbl.MemberGradeStoreValueRuleTbl)
        Me.grd3.BeginUpdate()
        Me.grd3.AutoResizeColumns()
        Me.grd3.ExpandLastColumnWidth = True

        Dim oColumn As ExportedColumn
        oColumn = Me.grd3.Columns.Insert("Selected", 0)
        oColumn.Text = "选择"
        oColumn.ColumnType = NetGridColumnType.CheckBox
        ' Half the grid's default column width.
        oColumn.Width = CType(Me.grd3.Columns.DefaultColumnWidth / 2, Integer)
        Me.grd3.EndUpdate(True)
        Me.pSelectRow(Me.grd3.CurrentRowIndex)

        ' The hint shows the range rounded to whole yuan; for example, a minimum of 50.4 and a
        ' maximum of 1000 show as "元 (50~1000)".
        Me.m_QuickStoreHeaderFormula.MemberGradeTbl.MemberGradeQuickStoreValueTbl.GetMinMax(Me.m_StoredMinVal, Me.m_StoredMaxVal)
        Me.txtStoredValueAmountFrom.NoteText = "元 (" & CStr(Math.Round(CType(Me.m_StoredMinVal, Double), 0)) & _
                                                                      "~" & _
                                                                      CStr(Math.Round(CType(Me.m_StoredMaxVal, Double), 0)) & _
                                                                      ")"
        Me.CtlMemberInfo1.SetValuesToControl(Me.m_MemberRecord)
        ' With no rules for this grade, the description box tells the user where to set them up.
        If Me.grd3.Rows.Count < 1 Then
            Me.txtRule.Text = "请先设定'会员等级'中的规则充值"
        End If
    End Sub

    ''' <summary>
    ''' Returns False for no record or a walk-in. The upgrade table is loaded once per form and
    ''' reused for later top-ups.
    ''' </summary>
    Private Function OnMemberAutoUpgrade(ByVal oMemberRecord As CMemberTbl.CMemberRecord, ByRef rtMsg As String) As Boolean
        If oMemberRecord Is Nothing Then Return False
        If oMemberRecord.IsFIT Then Return False

        Dim oOp As VIPCardLibrary.Arithmetic.CMemberUpgradeOp
        If Me.m_MemberUpgradeTbl Is Nothing Then
            Me.m_MemberUpgradeTbl = New CMemberUpgradeTbl(g_App)
            Me.m_MemberUpgradeTbl.LoadFromTable()
        End If
        oOp = New VIPCardLibrary.Arithmetic.CMemberUpgradeOp(g_App)
        Return oOp.AutoUpgrade(Me.m_MemberUpgradeTbl, oMemberRecord, rtMsg)

    End Function

    ''' <summary>
    ''' Does nothing when the drawer is disabled. A drawer started by LPT is always opened on LPT1;
    ''' otherwise the open command goes through the customer display port at its configured baud
    ''' rate, which replaces the 2400 default.
    ''' </summary>
    Private Sub btnOpenMoneyBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenMoneyBox.Click
        With g_App.Hardware.HardwareSettingRecord
            If .MoneyBoxEnabled = lbeYesNo.Yes Then
                Dim sText As String = ""
                Dim nBaudRate As Integer = 2400
                If .MoneyBoxStartBy = VIPCardLibrary.Enums.lbeHardwareType.LPT Then
                    VIPCardHardwareLib.lbnDevices.LPT.OpenMoneyBox("LPT1")
                Else
                    sText = .GetCustomerDisplayPortNumName()
                    nBaudRate = .CustomerDisplayBaudRate
                    VIPCardHardwareLib.lbnDevices.Display.TCustomerDisplayFunc.SendTestData(Nothing, VIPCardHardwareLib.lbnDevices.Display.CustomerDispiayType.OpenMoneyBox, "", sText, nBaudRate)
                End If

            End If
        End With
    End Sub
End Class
