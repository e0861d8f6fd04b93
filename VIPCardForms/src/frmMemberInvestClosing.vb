' Closes a member's investment: it builds a negative-amount closing order from one investment
' history record, takes payment through a payment dialog, and then runs upgrade, message, log and
' print steps. Load either uses the member ID passed to the constructor or asks for a card, and
' CreateEmptySalesOrder builds the order formula only for the member that owns the history record.
' OnUpdateData copies form values and the calculated closing and interest amounts into the records
' before both storing and printing. After a confirmed payment the form may enter a stopped state,
' where input is disabled, printing is enabled and F3 is ignored.
Imports lbDataAccessHelper.lbnDataAccess

Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.Order
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Formulas

Public Class frmMemberInvestClosing
#Region "字段定义"
    ''' <summary>
    ''' 通知模块中需要的功能标识
    ''' </summary>
    ''' <remarks></remarks>
    Private Const C_FuncKey = "memInvestClosed"

    ''' <summary>
    ''' Reused for every member the form loads; the parameterless constructor points its CurRecord
    ''' at the walk-in record below.
    ''' </summary>
    Private m_MemberTbl As CMemberTbl = Nothing
    ''' <summary>
    ''' Replaced by CreateEmptySalesOrder each time a member is loaded; IsFIT on it marks a walk-in
    ''' customer, which btnStore_Click refuses.
    ''' </summary>
    Private m_MemberRecord As CMemberTbl.CMemberRecord = Nothing
    Private m_StoredMinVal As Single = 0     '储值最小金额
    Private m_StoredMaxVal As Single = 0     '储值最大金额
    Private m_InvestClosingHeaderFormula As CInvestClosingHeaderFormula
    Private m_MemberInvestHistoryRecord As CMemberInvestHistoryTbl.CMemberInvestHistoryRecord = Nothing
    Private m_MemberInvestRuleTbl As CMemberInvestRuleTbl
    Private m_InitMemberID As Integer = 0      '如果打开时已经有的MemberID,默认为0,则等待读卡
    Private m_WorkerTbl As HumanResources.CWorkerTbl
    Private m_MemberUpgradeTbl As CMemberUpgradeTbl = Nothing

    ''' <summary>
    ''' True after a stored closing disables input; CreateEmptySalesOrder clears it and re-enables
    ''' the controls when another member is loaded.
    ''' </summary>
    Private m_IsStoppedState As Boolean = False
    ''' <summary>
    ''' Created on first message send and reused for later closings in the same form.
    ''' </summary>
    Private m_MsgSender As Sys.Msg.CMsgSender = Nothing
    Private m_FormSetting As TFormSetting
    ''' <summary>
    ''' Disposed explicitly on close, since a TabPage removed from its TabControl is no longer
    ''' disposed along with the form.
    ''' </summary>
    Private m_RemovedTabPage As TabPage = Nothing
    ''' <summary>
    ''' Set only after the payment dialog returns OK, so a caller can tell after the form closes
    ''' whether a closing was stored.
    ''' </summary>
    Public DataChanged As Boolean = False
#End Region

    ''' <summary>
    ''' Walk-in setup: the member record exists before InitializeComponent, so the member info
    ''' control is bound to a table that already has a current record.
    ''' </summary>
    Public Sub New()
        m_MemberTbl = New CMemberTbl(g_App, True, False)
        m_MemberRecord = New CMemberTbl.CMemberFITRecord(m_MemberTbl)
        m_MemberTbl.CurRecord = m_MemberRecord

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        CtlMemberInfo1.Init(m_MemberTbl, True)
    End Sub

    ''' <summary>
    ''' No member record is created here; Load passes m_InitMemberID to CreateEmptySalesOrder, which
    ''' fetches it and builds the formula against the supplied history record.
    ''' </summary>
    Public Sub New(ByVal nMemberID As Integer, ByVal oMemberInvestHistoryRecord As CMemberInvestHistoryTbl.CMemberInvestHistoryRecord)
        m_InitMemberID = nMemberID
        m_MemberInvestHistoryRecord = oMemberInvestHistoryRecord
        m_MemberTbl = New CMemberTbl(g_App, True, False)
        ' 此调用是设计器所必需的。
        InitializeComponent()
        CtlMemberInfo1.Init(m_MemberTbl, True)
    End Sub

    ''' <summary>
    ''' StoreLastValues saves the auto-print and auto-send check states that Load restored through
    ''' the same TFormSetting.
    ''' </summary>
    Private Sub frmMemberInvestClosing_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If m_RemovedTabPage IsNot Nothing Then
            m_RemovedTabPage.Dispose()
            m_RemovedTabPage = Nothing
        End If
        m_FormSetting.StoreLastValues()
    End Sub

    ''' <summary>
    ''' F3 is blocked in the stopped state because the store button is disabled there but this key
    ''' path skips the button.
    ''' </summary>
    Private Sub frmMemberInvestClosing_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                btnPrint_Click(sender, e)
            Case Keys.F3
                If Not m_IsStoppedState Then btnStore_Click(sender, e)
            Case Keys.Escape
                btnExit_Click(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' All table loading happens inside one DB task; an exception is shown in a message box, and
    ''' EndTask still runs in the Finally block.
    ''' </summary>
    Private Sub frmMemberInvestClosing_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        g_App.DB.BeginTask()
        Try
            Try
                g_App.CoreParameter.Refresh()
                m_MemberInvestRuleTbl = New CMemberInvestRuleTbl(g_App)
                m_MemberInvestRuleTbl.LoadFromTable()
                '员工列表
                m_WorkerTbl = New HumanResources.CWorkerTbl(g_App, False, g_App.CurrentUser, True)
                '销售人员
                m_WorkerTbl.Fields("WorkerID").ComboBoxFillItems.AddFrom(m_WorkerTbl.SalesWorkerIDComboBoxFillItems(True), True)
                m_WorkerTbl.Fields("WorkerID").AttachControl(txtSalesWorkerNo)
                txtSalesWorkerNo.LabelText = "选择员工："
                ' A member ID from the constructor skips card reading; otherwise a cancelled card
                ' dialog falls back to member 0, the walk-in customer.
                If m_InitMemberID > 0 Then
                    CreateEmptySalesOrder(m_InitMemberID, True)
                Else
                    If Not pGetCard() Then
                        CreateEmptySalesOrder(0, True)
                    End If

                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            End Try
        Finally
            g_App.DB.EndTask()
        End Try

        ' Runs after the DB task, even if loading failed, so FormClosed always has a settings
        ' object to store.
        m_FormSetting = New TFormSetting(g_App, Me)
        m_FormSetting.Add(chkAutoPrint)
        m_FormSetting.Add(chkAutoSendMsg)
        m_FormSetting.ReadlastValues()
        TCommonOperation.gSetAotoSendMsgControl(chkAutoSendMsg)
    End Sub

    ''' <summary>
    ''' Returns False only when the card dialog is not confirmed, leaving the caller to load the
    ''' walk-in member instead.
    ''' </summary>
    Private Function pGetCard() As Boolean
        Dim fGetCard As New frmGetMemberRecord

        If fGetCard.ShowDialog = Windows.Forms.DialogResult.OK Then
            CreateEmptySalesOrder(fGetCard.MemberRecord.MemberID, True)
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If m_InvestClosingHeaderFormula Is Nothing Then Exit Sub
        ' Printing also runs OnUpdateData, so the amount check applies and the history record is
        ' marked completed before the report is built.
        If Not OnUpdateData() Then Exit Sub

        Dim fPrint As frmCommonPrint
        Dim oPrint As New Printing.Operations.CMemberInvestClosingPrint(m_InvestClosingHeaderFormula)
        fPrint = New frmCommonPrint(oPrint)
        fPrint.ShowDialog()
    End Sub


    Private Sub PrintReportAuto()
        Dim fPrint As frmCommonPrint
        Dim oPrint As Printing.Operations.CMemberInvestClosingPrint

        ' The log entry is written even when auto-print is off; only the printing depends on the
        ' check box.
        pAddSysLog()
        If Not chkAutoPrint.Checked Then Exit Sub
        If m_InvestClosingHeaderFormula Is Nothing Then Exit Sub

        Try
            oPrint = New Printing.Operations.CMemberInvestClosingPrint(m_InvestClosingHeaderFormula)
            fPrint = New frmCommonPrint(oPrint)
            fPrint.PrintReportAuto()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        End Try

    End Sub

    Private Sub pAddSysLog()
        Dim strLog As String = ""

        If m_InvestClosingHeaderFormula Is Nothing Then Exit Sub

        With m_InvestClosingHeaderFormula.SalesOrderHeaderRecord
            ' Logs the member's log text with the order's discounted total, which OnUpdateData
            ' sets negative, and its stored score.
            strLog = m_InvestClosingHeaderFormula.MemberRecord.GetSysLogText & ",理财投资:" & .TotalAmountDiscount & "元,积分:" & .StoredScoreQty & "分"
            g_App.AddSysLog(lbeLogOpType.Other, strLog)
        End With

    End Sub

    ''' <summary>  
    ''' 从FORM更新到RECORD
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function OnUpdateData() As Boolean
        ' Returns False without touching any record when the amount is zero or negative, so both
        ' callers stop before printing or paying.
        Dim nIdx As Integer
        '处理人
        If txtStoredValueAmount.EditorNumericValue <= 0 Then
            MsgBox(txtStoredValueAmount.LabelText & " 必须>0!", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            txtStoredValueAmount.EditorSelectAll()
            Return False
        End If
        ' Turns the chosen worker text back into its WorkerID key through the same fill items that
        ' Load attached to the control.
        nIdx = m_WorkerTbl.Fields("WorkerID").ComboBoxFillItems.GetKey(txtSalesWorkerNo.EditorValue)

        ' Moves the temporary closing and interest figures onto the record and marks it completed;
        ' the payment dialog later works from these values.
        With m_MemberInvestHistoryRecord
            .ClosedAmount = .TempClosedAmount
            .InterestAmount = .TempInterestAmount
            .Completed = 1
        End With


        With SalesOrderHeaderRecord
            .SalesWorkerID = nIdx
            ' The order total is the closed amount negated, since money goes back to the member;
            ' for example, a closed amount of 1050 gives a total and discounted total of -1050.
            .TotalAmount = -m_MemberInvestHistoryRecord.ClosedAmount
            .TotalAmountDiscount = .TotalAmount
            .OrderDate = Now()
            .OrderNote = txtClosingRuleDesc.EditorValue
        End With


        Return True

    End Function


    '结算
    Private Sub btnStore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStore.Click
        ' Walk-in customers have no investment to close, so a card must have been read first.
        If m_MemberRecord.IsFIT = True Then
            MsgBox("请读卡！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Return
        End If

        If Not OnUpdateData() Then Exit Sub

        Try
            pClosedInvest()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        End Try

    End Sub


    ''' <summary>
    ''' Payment, upgrade, message, log and print happen only when the payment dialog returns OK; a
    ''' cancel leaves the form ready to try again.
    ''' </summary>
    Private Sub pClosedInvest()
        Dim oTermsPaymentArgs As CTermsPaymentArgs
        Dim oFrmTermsPayment As frmTermsPayment_Rejected
        Dim strMsg As String

        '修改、覆盖Formula的Termspayment
        m_InvestClosingHeaderFormula.CalculateFts()

        ' CalculateFts runs first so the payment arguments carry the recalculated terms payment of
        ' the formula.
        oTermsPaymentArgs = New CTermsPaymentArgs(m_InvestClosingHeaderFormula, m_InvestClosingHeaderFormula.SalesOrderHeaderRecord)

        oFrmTermsPayment = New frmTermsPayment_Rejected(oTermsPaymentArgs)

        If oFrmTermsPayment.ShowDialog = Windows.Forms.DialogResult.OK Then
            DataChanged = True

            strMsg = ""
            ' The upgrade message returned in strMsg is not shown here.
            OnMemberAutoUpgrade(m_InvestClosingHeaderFormula.MemberRecord, strMsg)
            ' Messages go only to card members, only when the user asked for them, and only when
            ' the message supplier is enabled.
            If chkAutoSendMsg.Checked AndAlso Not m_MemberRecord.IsFIT AndAlso g_App.MsgSupplier.MsgEnabled Then
                pSendMemberMsg(m_InvestClosingHeaderFormula)
            End If

            PrintReportAuto()

            ' Under either condition the member and member data are reloaded and shown, then the
            ' form locks into the stopped state until another member is loaded.
            If g_App.VersionInfo.IsSinglePCVersion = True OrElse g_App.CoreParameter.PlaceParams.结帐后是否设置为停用状态 = lbeYesNo.lbYes Then
                m_InvestClosingHeaderFormula.MemberRecord.GetDetail()
                m_InvestClosingHeaderFormula.MemberRecord.MemberDataRecord.GetDetail()
                CtlMemberInfo1.SetValuesToControl(m_InvestClosingHeaderFormula.MemberRecord)
                pEnableControls(False)
                m_IsStoppedState = True
            Else

            End If
        End If
        ' Disposed whether the dialog was confirmed or cancelled.
        oFrmTermsPayment.Dispose()

    End Sub

    Private Sub pSendMemberMsg(ByVal oFormula As COrderHeaderFormulaBase)
        ' The sender is created lazily, and C_FuncKey tells the notification module which function
        ' the consumption message is for.
        If m_MsgSender Is Nothing Then
            m_MsgSender = New Sys.Msg.CMsgSender(g_App)
        End If
        '发送会员短信

        m_MsgSender.SendMemberConsumeMsg(C_FuncKey, m_MemberRecord.MemberID, oFormula.SalesOrderHeaderRecord)
    End Sub

    ''' <summary>
    ''' 设置默认焦点控件
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetDefaultFocus()
        ' Any error raised while selecting the amount text is ignored.
        On Error Resume Next
        txtStoredValueAmount.EditorSelectAll()
    End Sub

    ''' <summary>
    ''' The closing order of the investment the form was opened with (none for another member) for the member (0: walk-in customer), leaving the stopped state;
    ''' bUpdateFormControls shows them on the form.
    ''' </summary>
    Private Sub CreateEmptySalesOrder(ByVal nMemberID As Integer, ByVal bUpdateFormControls As Boolean)
        ' Loading a member always leaves the stopped state, so a new closing can be entered after
        ' a finished one.
        If m_IsStoppedState Then
            pEnableControls(True)
            m_IsStoppedState = False
        End If
        m_MemberRecord = gGetMemberRecord(m_MemberTbl, nMemberID)
        m_InvestClosingHeaderFormula = Nothing
        ' A formula is built only when the history record belongs to this member: opened with
        ' history for member 12, reading card 12 builds it, but card 30 or the walk-in member 0
        ' leaves it Nothing; with the parameterless constructor there is no history record, so
        ' none is ever built.
        If m_MemberInvestHistoryRecord IsNot Nothing AndAlso m_MemberInvestHistoryRecord.IntValue("MemberID") = nMemberID Then
            m_InvestClosingHeaderFormula = New CInvestClosingHeaderFormula(gNewOrderHeaderRecord(lbeSalesOrderType.smClosingInvestment), m_MemberRecord, m_MemberInvestHistoryRecord)
            txtStoredValueAmount.EditorValue = m_MemberInvestHistoryRecord.StoredValueAmount
        End If
        If bUpdateFormControls Then pUpdateFormControls()
    End Sub


    Private Sub pEnableControls(ByVal bEnabled As Boolean)
        txtStoredValueAmount.Enabled = bEnabled
        btnStore.Enabled = bEnabled
        txtRuleName.Enabled = bEnabled
        ' Print is enabled only when input is disabled, so in normal use printing becomes
        ' available after a stored closing.
        btnPrint.Enabled = Not bEnabled
    End Sub


    ''' <summary>
    ''' Returns Nothing whenever no closing formula exists for the current member.
    ''' </summary>
    Public ReadOnly Property SalesOrderHeaderRecord() As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
        Get
            If m_InvestClosingHeaderFormula IsNot Nothing Then
                Return m_InvestClosingHeaderFormula.SalesOrderHeaderRecord
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Without a formula the controls keep their previous values, including the member info.
    ''' </summary>
    Private Sub pUpdateFormControls()
        If m_InvestClosingHeaderFormula Is Nothing Then Exit Sub

        CtlMemberInfo1.SetValuesToControl(m_MemberRecord)

        With m_MemberInvestHistoryRecord
            txtRuleName.EditorValue = .RuleName
            ' CalcInterest runs before the interest and closed amounts are read for display, so it
            ' must stay ahead of those reads.
            .CalcInterest()
            txtInterestAmount.EditorValue = CFormat.FormatMoney(.InterestAmount)
            txtClosedAmount.EditorValue = CFormat.FormatMoney(.ClosedAmount)

            txtStoreTime.EditorValue = .StoreTime

            txtStoredDays.EditorValue = .TempStoredDays
            txtDueDays.EditorValue = .TempDueDays
            txtCutOffDate.EditorValue = .CutOffDate
        End With

    End Sub

    ''' <summary>
    ''' Returns False for a missing or walk-in member; otherwise returns the result of AutoUpgrade
    ''' and passes its message back through rtMsg.
    ''' </summary>
    Private Function OnMemberAutoUpgrade(ByVal oMemberRecord As CMemberTbl.CMemberRecord, ByRef rtMsg As String) As Boolean
        Dim m_MemberUpgradeOp As Arithmetic.CMemberUpgradeOp

        If oMemberRecord Is Nothing Then Return False
        If oMemberRecord.IsFIT Then Return False
        ' The upgrade rules are loaded from the table once and then reused for later closings in
        ' the same form.
        If m_MemberUpgradeTbl Is Nothing Then
            m_MemberUpgradeTbl = New CMemberUpgradeTbl(g_App)
            m_MemberUpgradeTbl.LoadFromTable()
        End If
        '自动判断升级
        m_MemberUpgradeOp = New Arithmetic.CMemberUpgradeOp(g_App)
        Return m_MemberUpgradeOp.AutoUpgrade(m_MemberUpgradeTbl, oMemberRecord, rtMsg)
    End Function



    ''' <summary>
    ''' Empty handler; clicking the tab page does nothing.
    ''' </summary>
    Private Sub TabPage1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage1.Click

    End Sub

    ''' <summary>
    ''' Empty handler; loading the rule description control triggers no extra work.
    ''' </summary>
    Private Sub txtRuleDesc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRuleDesc.Load

    End Sub
End Class
