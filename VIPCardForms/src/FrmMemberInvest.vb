' Takes money into a member investment product. Load fills the rule and worker pickers, then opens
' a member either from the ID given to the constructor or through the card dialog, and builds an
' investment order formula for that member. Storing (button or F3) copies the amount, rule, worker
' and note into the formula's order header and hands it to the payment dialog. After an OK payment
' it tries auto-upgrade, messaging, logging and auto print, and may lock the inputs.
' m_InvestStoreHeaderFormula and m_MemberRecord are replaced together whenever a new member is
' opened.
Imports VIPCardLibrary
Imports VIPCardLibrary.Sales.Order
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUtilities
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Formulas
Imports VIPCardForms.Printing.Operations
Imports VIPCardLibrary.TCommonApplicationLib
Partial Public Class frmMemberInvest

    ''' <summary>
    ''' Passed to the message sender as the function key of the consume message sent after a paid
    ''' investment.
    ''' </summary>
    Private Const C_FuncKey As String = "memInvestStoreMoney"
    Private m_MemberTbl As CMemberTbl = Nothing
    Private m_MemberRecord As CMemberTbl.CMemberRecord = Nothing

    Private m_StoredMinVal As Single = 0
    Private m_StoredMaxVal As Single = 0

    Private m_InvestStoreHeaderFormula As CInvestStoreHeaderFormula

    Private m_MemberInvestRuleTbl As Sales.CMemberInvestRuleTbl

    ''' <summary>
    ''' When above zero, Load opens this member directly instead of showing the card dialog.
    ''' </summary>
    Private m_InitMemberID As Integer = 0

    Private m_WorkerTbl As HumanResources.CWorkerTbl

    ''' <summary>
    ''' Loaded on the first auto-upgrade attempt and reused for later sales in this form.
    ''' </summary>
    Private m_MemberUpgradeTbl As CMemberUpgradeTbl = Nothing

    ''' <summary>
    ''' True after a completed sale has locked the inputs. While set, F3 is ignored, and the next
    ''' CreateEmptySalesOrder unlocks the form.
    ''' </summary>
    Private m_IsStoppedState As Boolean = False
    ''' <summary>
    ''' Created on the first message send and reused afterwards.
    ''' </summary>
    Private m_MsgSender As Sys.Msg.CMsgSender = Nothing
    Private m_FormSetting As VIPCardLibrary.TFormSetting

    Private m_RemovedTabPage As TabPage = Nothing

    ''' <summary>
    ''' Set to True when a payment dialog returns OK. This form never resets it.
    ''' </summary>
    Public DataChanged As Boolean

    ''' <summary>
    ''' Starts with an FIT record made current on the table, so m_MemberRecord is set even before
    ''' Load opens a member.
    ''' </summary>
    Sub New()
        m_MemberTbl = New CMemberTbl(g_App, True, False)
        m_MemberRecord = New CMemberTbl.CMemberFITRecord(m_MemberTbl)
        m_MemberTbl.CurRecord = m_MemberRecord

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        CtlMemberInfo1.Init(m_MemberTbl, True)
    End Sub

    ''' <summary>
    ''' No record is created here. m_MemberRecord stays Nothing until Load calls
    ''' CreateEmptySalesOrder with this ID.
    ''' </summary>
    Sub New(ByVal nMemberID As Integer)
        m_InitMemberID = nMemberID
        m_MemberTbl = New CMemberTbl(g_App, True, False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        CtlMemberInfo1.Init(m_MemberTbl, True)

    End Sub

    Private Sub frmMemberInvest_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' A TabPage that has been removed from its TabControl is no longer disposed with the form,
        ' so it is disposed explicitly here.
        If m_RemovedTabPage IsNot Nothing Then
            m_RemovedTabPage.Dispose()
            m_RemovedTabPage = Nothing
        End If

        ' Saves the two checkbox states so that ReadlastValues restores them the next time the
        ' form opens.
        m_FormSetting.StoreLastValues()
    End Sub

    ''' <summary>
    ''' The form has KeyPreview set, so these keys reach here before the focused control. The
    ''' handlers are called directly, so F2 acts even while its button is disabled; F3 is ignored
    ''' once the inputs are locked after a sale.
    ''' </summary>
    Private Sub frmMemberInvest_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim nKeyCode As Keys = e.KeyCode
        If nKeyCode = Keys.F1 Then
            btnGetCard_Click(sender, e)
        ElseIf nKeyCode = Keys.F2 Then
            btnPrint_Click(sender, e)
        ElseIf nKeyCode = Keys.F3 Then
            If Not m_IsStoppedState Then btnStore_Click(sender, e)
        ElseIf nKeyCode = Keys.Escape Then
            btnExit_Click(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' Linear search for the rule whose RuleID equals the combo's selected key. Returns Nothing
    ''' when no row matches, which callers treat as "no product chosen".
    ''' </summary>
    Private Function GetCurRuleRecord() As CMemberInvestRuleTbl.CMemberInvestRuleRecord
        Dim nRuleID As Integer = txtRuleName.GetComboxEditorKey
        Dim oRecord As CMemberInvestRuleTbl.CMemberInvestRuleRecord
        Dim nCount As Integer = m_MemberInvestRuleTbl.Rows.UBound()
        For i As Integer = 0 To nCount
            oRecord = CType(m_MemberInvestRuleTbl.Rows(i), CMemberInvestRuleTbl.CMemberInvestRuleRecord)
            If oRecord.RuleID = nRuleID Then Return oRecord
        Next
        Return Nothing
    End Function

    Private Sub frmMemberInvest_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        g_App.DB.BeginTask()
        Try
            m_MemberInvestRuleTbl = New Sales.CMemberInvestRuleTbl(g_App)
            m_MemberInvestRuleTbl.LoadFromTable()
            m_MemberInvestRuleTbl.Fields.Item("RuleID").ComboBoxFillItems.AddFrom(m_MemberInvestRuleTbl.GetRuleNameFillItems(), True)
            m_MemberInvestRuleTbl.Fields.Item("RuleID").AttachControl(txtRuleName)
            ' Preselects the first rule so that a product is chosen by default.
            txtRuleName.SetEditorSelectedIndex(0)

            g_App.CoreParameter.Refresh()

            m_WorkerTbl = New HumanResources.CWorkerTbl(g_App, False, g_App.CurrentUser, True)
            m_WorkerTbl.Fields.Item("WorkerID").ComboBoxFillItems.AddFrom(m_WorkerTbl.SalesWorkerIDComboBoxFillItems(True), True)
            m_WorkerTbl.Fields.Item("WorkerID").AttachControl(txtSalesWorkerNo)
            txtSalesWorkerNo.LabelText = "选择员工："
            If m_InitMemberID > 0 Then
                CreateEmptySalesOrder(m_InitMemberID, True)
            Else
                ' If the card dialog is cancelled, a walk-in order with member ID 0 is still
                ' created, so the formula exists for later steps.
                If Not pGetCard() Then CreateEmptySalesOrder(0, True)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            ' Close is posted rather than called, so the form closes after the Load handler has
            ' finished.
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
        Finally
            ' EndTask is in Finally so the task is closed even when loading fails. Load errors are
            ' shown, and the form is then closed.
            g_App.DB.EndTask()
        End Try

        ' Runs after the Try block, so the settings are set up even when loading failed;
        ' FormClosed relies on m_FormSetting existing.
        m_FormSetting = New TFormSetting(g_App, Me)
        m_FormSetting.Add(chkAutoPrint)
        m_FormSetting.Add(chkAutoSendMsg)
        m_FormSetting.ReadlastValues()

        TCommonOperation.gSetAotoSendMsgControl(chkAutoSendMsg)
    End Sub
    
    Private Sub btnGetCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetCard.Click
        pGetCard()
    End Sub

    Private Function pGetCard() As Boolean
        Dim dlg As New frmGetMemberRecord()
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            CreateEmptySalesOrder(dlg.MemberRecord.MemberID, True)
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' With no order it returns silently. OnUpdateData pushes the current inputs into the
        ' header so the printout matches the screen, and refuses to print invalid input.
        If m_InvestStoreHeaderFormula Is Nothing Then Return
        If Not OnUpdateData() Then Return

        Dim oPrint As New CMemberInvestPrint(m_InvestStoreHeaderFormula)
        Dim dlg As New frmCommonPrint(oPrint)
        dlg.ShowDialog()
    End Sub


    Private Sub PrintReportAuto()
        ' Logging comes first, so every paid sale is logged whether or not auto print is on. Print
        ' errors are only shown, leaving the completed sale untouched.
        pAddSysLog()

        If chkAutoPrint.Checked = False Then Return
        If m_InvestStoreHeaderFormula Is Nothing Then Return
        Try
            Dim oPrint As New CMemberInvestPrint(m_InvestStoreHeaderFormula)
            Dim dlg As New frmCommonPrint(oPrint)
            dlg.PrintReportAuto()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        End Try
       
    End Sub

    Private Sub pAddSysLog()
        Dim strText As String = ""
        If m_InvestStoreHeaderFormula Is Nothing Then
            Return
        End If
        With m_InvestStoreHeaderFormula.SalesOrderHeaderRecord
            ' Joins the member's own log text with the order's TotalAmountDiscount and
            ' StoredScoreQty.
            strText = m_InvestStoreHeaderFormula.MemberRecord.GetSysLogText() & ",理财投资:" & .TotalAmountDiscount & "元,积分:" & .StoredScoreQty & "分"
        End With
        g_App.AddSysLog(lbeLogOpType.MemberStoreMoney, strText)
    End Sub


    Private Function OnUpdateData() As Boolean
        ' Zero or negative amounts are rejected. For example, 0 shows the error and selects the
        ' amount text for retyping.
        If Me.txtStoredValueAmount.EditorNumericValue <= 0 Then
            MsgBox(txtStoredValueAmount.LabelText & " 必须>0!", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            txtStoredValueAmount.EditorSelectAll()
            Return False
        End If
        Dim oRuleRecord As CMemberInvestRuleTbl.CMemberInvestRuleRecord = GetCurRuleRecord()
        If oRuleRecord Is Nothing Then
            MsgBox("请先选择理财产品!", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            txtRuleName.EditorSelect()
            Return False
        End If


        ' The worker picker holds display values, so the worker ID is looked up as the fill-item
        ' key of the current editor value.
        Dim nWorkerID As Integer = m_WorkerTbl.Fields.Item("WorkerID").ComboBoxFillItems.GetKey(txtSalesWorkerNo.EditorValue)
        m_InvestStoreHeaderFormula.SalesOrderHeaderRecord.SalesWorkerID = nWorkerID
        '设置存值金额
        m_InvestStoreHeaderFormula.SalesOrderHeaderRecord.StoredValueAmount = txtStoredValueAmount.EditorNumericValue
        m_InvestStoreHeaderFormula.SalesOrderHeaderRecord.OrderNote = txtRuleDesc.EditorValue
        ' Runs last, after the header fields are set, and receives the same amount together with
        ' the chosen rule.
        m_InvestStoreHeaderFormula.SetStoredRule(txtStoredValueAmount.EditorNumericValue, oRuleRecord)
        Return True
    End Function
    
    Private Sub btnStore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStore.Click

        ' Storing is refused while the current member reports IsFIT; the user is asked to read a
        ' card first.
        If m_MemberRecord.IsFIT() Then
            MsgBox("请读卡！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Return
        End If

        If Not OnUpdateData() Then Return

        ' Errors from calculation or the payment dialog are shown in a message box instead of
        ' propagating out of the click handler.
        Try
            pRuleStoreValue()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        End Try
    End Sub

    Private Sub pRuleStoreValue()
        ' Totals are calculated before the payment arguments are built, so the payment dialog
        ' works with computed figures.
        m_InvestStoreHeaderFormula.CalculateFts()

        Dim oArgs As New CTermsPaymentArgs(m_InvestStoreHeaderFormula, m_InvestStoreHeaderFormula.SalesOrderHeaderRecord)
        Dim dlg As New frmTermsPayment(oArgs)

        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.DataChanged = True

            Dim strMsg As String = ""
            ' The upgrade result and its message are not used here.
            OnMemberAutoUpgrade(m_InvestStoreHeaderFormula.MemberRecord, strMsg)

            ' A message is sent only when the checkbox is on, the member is not FIT and the
            ' message supplier is enabled.
            If chkAutoSendMsg.Checked AndAlso Not m_MemberRecord.IsFIT AndAlso g_App.MsgSupplier.MsgEnabled Then
                pSendMemberMsg(m_InvestStoreHeaderFormula)
            End If

            PrintReportAuto()

            ' Locks the form on the single-PC version or when the place parameter is Yes. The
            ' member details are re-read first, so the info control shows the record as it stands
            ' after the sale.
            If g_App.VersionInfo.IsSinglePCVersion() OrElse g_App.CoreParameter.PlaceParams.结帐后是否设置为停用状态 = lbeYesNo.Yes Then
                m_InvestStoreHeaderFormula.MemberRecord.GetDetail()
                m_InvestStoreHeaderFormula.MemberRecord.MemberDataRecord.GetDetail()

                CtlMemberInfo1.SetValuesToControl(m_InvestStoreHeaderFormula.MemberRecord)
                pEnableControls(False)
                m_IsStoppedState = True
            End If
        End If
    End Sub

    Private Sub pSendMemberMsg(ByVal oFormula As COrderHeaderFormulaBase)
        If m_MsgSender Is Nothing Then
            m_MsgSender = New Sys.Msg.CMsgSender(g_App)
        End If
        ' Sends for m_MemberRecord's ID; CreateEmptySalesOrder builds the formula from that same
        ' record.
        m_MsgSender.SendMemberConsumeMsg(C_FuncKey, m_MemberRecord.MemberID, oFormula.SalesOrderHeaderRecord)
    End Sub

    Private Sub SetDefaultFocus()
        On Error Resume Next
        txtStoredValueAmount.EditorSelectAll()
    End Sub

    ''' <summary>
    ''' Print is enabled exactly when the inputs are disabled.
    ''' </summary>
    ''' <summary>
    ''' A new investment order for the member (0: walk-in customer), leaving the stopped state;
    ''' bUpdateFormControls shows them on the form.
    ''' </summary>
    Private Sub CreateEmptySalesOrder(ByVal nMemberID As Integer, ByVal bUpdateFormControls As Boolean)
        ' Unlocking first means each new order starts with the amount, rule and store button
        ' usable again and print disabled.
        If m_IsStoppedState Then
            pEnableControls(True)
            m_IsStoppedState = False
        End If
        m_MemberRecord = gGetMemberRecord(m_MemberTbl, nMemberID)
        ' Each call discards the previous formula and builds a fresh investment-type header for
        ' the member just loaded.
        m_InvestStoreHeaderFormula = New CInvestStoreHeaderFormula(gNewOrderHeaderRecord(lbeSalesOrderType.smInvestment), m_MemberRecord)
        If bUpdateFormControls Then pUpdateFormControls()
    End Sub


    Private Sub pEnableControls(ByVal bEnabled As Boolean)
        txtStoredValueAmount.Enabled = bEnabled
        btnStore.Enabled = bEnabled
        txtRuleName.Enabled = bEnabled
        btnPrint.Enabled = Not bEnabled
    End Sub

    Public ReadOnly Property SalesOrderHeaderRecord() As Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
        Get
            ' Returns Nothing until a first order has been created.
            If m_InvestStoreHeaderFormula Is Nothing Then Return Nothing
            Return m_InvestStoreHeaderFormula.SalesOrderHeaderRecord
        End Get
    End Property
    
   

    Private Sub pUpdateFormControls()
        If m_InvestStoreHeaderFormula Is Nothing Then Exit Sub
        CtlMemberInfo1.SetValuesToControl(m_MemberRecord)
    End Sub

    Private Function OnMemberAutoUpgrade(ByVal oMemberRecord As CMemberTbl.CMemberRecord, ByRef rtMsg As String) As Boolean
        ' Missing or FIT members return False before the upgrade table is loaded.
        If oMemberRecord Is Nothing Then Return False

        If oMemberRecord.IsFIT() Then Return False
        If m_MemberUpgradeTbl Is Nothing Then

            m_MemberUpgradeTbl = New CMemberUpgradeTbl(g_App)
            m_MemberUpgradeTbl.LoadFromTable()
        End If
        Dim oUpgradeOP As New Arithmetic.CMemberUpgradeOp(g_App)
        Return oUpgradeOP.AutoUpgrade(m_MemberUpgradeTbl, oMemberRecord, rtMsg)
    End Function

    Private Sub txtRuleName_EditorSelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRuleName.EditorSelectedIndexChanged
        '点择规则后把规则说明设置到投资理由
        Dim oRecord As CMemberInvestRuleTbl.CMemberInvestRuleRecord = GetCurRuleRecord()
        ' With no rule found, the description is cleared, so OnUpdateData does not copy stale text
        ' into OrderNote.
        If oRecord Is Nothing Then
            txtRuleDesc.EditorValue = ""
            Return
        End If
        txtRuleDesc.EditorValue = oRecord.GetRuleDesc()

    End Sub

End Class
