' Runs one quick points addition, points deduction or stored-value deduction against a member
' card, chosen by the mode passed to the constructor. Load either loads the given member or opens
' the card dialog, and each member switch goes through CreateEmptySalesOrder, which rebuilds
' m_MemberRecord and m_QuickStoreHeaderFormula together. Storing (button or F3) checks the amount,
' asks for the member password on deductions, feeds the amount into the order formula and checks
' it out in a database transaction. After a commit it runs auto-upgrade, a system log entry and an
' optional member message, then either freezes the form in a stopped state or starts a fresh
' walk-in order. The two checkbox settings are read at the end of Load and stored on close.
Imports System.ComponentModel
Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Formulas

Public Class frmMemberQuickScoreAndVal
    ''' <summary>
    ''' One key per mode; the chosen one is copied into m_FuncKey and passed to
    ''' SendMemberConsumeMsg.
    ''' </summary>
    Private Const C_FuncKeyQuickAddScore As String = "opQuickAddScore"
    Private Const C_FuncKeyQuickSubScore As String = "opQuickSubScore"
    Private Const C_FuncKeyQuickSubValue As String = "opQuickSubValue"

    ''' <summary>
    ''' Set in the constructor; an unknown mode falls back to the add-score key.
    ''' </summary>
    Private m_FuncKey As String = ""

    Private m_MemberTbl As CMemberTbl = Nothing
    Private m_MemberRecord As CMemberTbl.CMemberRecord = Nothing
    Private m_StoredMinVal As Single = 0
    Private m_StoredMaxVal As Single = 0
    ''' <summary>
    ''' The order being built for the current member; it is replaced on every CreateEmptySalesOrder,
    ''' and pQuickStoreValue and QuickCheckout both act on it.
    ''' </summary>
    Private m_QuickStoreHeaderFormula As CQuickStoreHeaderFormula
    ''' <summary>
    ''' A value above 0 makes Load open that member directly; otherwise Load shows the card dialog.
    ''' </summary>
    Private m_InitMemberID As Integer = 0
    Private m_WorkerTbl As HumanResources.CWorkerTbl
    ''' <summary>
    ''' True after a successful checkout has disabled input; CreateEmptySalesOrder clears it and
    ''' re-enables the controls.
    ''' </summary>
    Private m_IsStoppedState As Boolean = False

    ''' <summary>
    ''' Created and loaded from its table on the first auto-upgrade, then reused for the life of the
    ''' form.
    ''' </summary>
    Private m_MemberUpgradeTbl As CMemberUpgradeTbl = Nothing
    Private m_MsgSender As Sys.Msg.CMsgSender = Nothing

    ''' <summary>
    ''' Created at the end of Load and used again in FormClosed to save the checkbox values.
    ''' </summary>
    Private m_FormSetting As TFormSetting
    '-----------------------------------------------------------------------------------------------
    Public Sub New(ByVal nMemberID As Integer, ByVal eQuickStoreType As lbeQuickStoreType)
        MyBase.New()

        ' Stored here because Load, which runs later, decides from it whether to show the card
        ' dialog.
        m_InitMemberID = nMemberID
        m_QuickStoreType = eQuickStoreType

        ' Must exist before CtlMemberInfo1.Init, which is given this table.
        m_MemberTbl = New CMemberTbl(g_App, True, False)

        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.

        'Initialize member information Control.
        CtlMemberInfo1.Init(m_MemberTbl, True)


        ' The mode sets the caption and message key; only stored-value deduction relabels the
        ' input as an amount.
        Select Case eQuickStoreType
            Case lbeQuickStoreType.qkAddScore
                Me.Text = "快速积分"
                m_FuncKey = C_FuncKeyQuickAddScore
            Case lbeQuickStoreType.qkDeductScore
                Me.Text = "积分扣除"
                m_FuncKey = C_FuncKeyQuickSubScore
            Case lbeQuickStoreType.qkDeductValue
                txtQuickValue.NoteText = "元 (请输入>0的数)"
                txtQuickValue.LabelText = "储值"
                Me.Text = "储值扣除"
                m_FuncKey = C_FuncKeyQuickSubValue
            Case Else
                m_FuncKey = C_FuncKeyQuickAddScore
        End Select

        ' The tab shows the same caption as the form.
        TabPage1.Text = Me.Text

    End Sub

    Private Sub frmMemberQuickScoreAndVal_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        m_FormSetting.StoreLastValues()
    End Sub

    ''' <summary>
    ''' KeyPreview is set in Load, so these keys reach the form even while a child control has
    ''' focus.
    ''' </summary>
    Private Sub frmMemberQuickScoreAndVal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                btnGetCard_Click(sender, e)
            Case Keys.F2
            Case Keys.F3
                ' F3 runs the same check as leaving the editor, so a negative or too-large amount
                ' is refused before storing.
                Dim oArgs As New CancelEventArgs()
                txtQuickValue_EditorValidating(txtQuickValue, oArgs)
                If Not oArgs.Cancel Then
                    btnStore_Click(sender, e)
                End If
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub

    Private Sub frmMemberQuickScoreAndVal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.KeyPreview = True

            ' EndTask in Finally pairs with this call even when the member lookup throws.
            g_App.DB.BeginTask()
            g_App.CoreParameter.Refresh()

            If m_InitMemberID > 0 Then
                Me.CreateEmptySalesOrder(m_InitMemberID, True)
            Else
                'Get a empty record of MemberTbl.
                If Me.pGetCard() = False Then
                    ' If the dialog is cancelled, a walk-in order (member 0) is built instead, so
                    ' Store finds a walk-in record and asks for a card.
                    Me.CreateEmptySalesOrder(0, True)
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try

        ' Sits outside the Try, so the checkbox settings are restored even if loading the member
        ' failed.
        m_FormSetting = New TFormSetting(g_App, Me)
        m_FormSetting.Add(chkAutoPrint)
        m_FormSetting.Add(chkAutoSendMsg)
        m_FormSetting.ReadlastValues()
        TCommonOperation.gSetAotoSendMsgControl(Me.chkAutoSendMsg)
    End Sub

    Public Enum lbeQuickStoreType As Byte
        qkAddScore
        qkDeductScore
        qkDeductValue
    End Enum
    ''' <summary>
    ''' Fixed by the constructor; every validation, formula call and log entry branches on it.
    ''' </summary>
    Protected m_QuickStoreType As lbeQuickStoreType = lbeQuickStoreType.qkAddScore

    ''' <summary>
    ''' Empty text passes. A negative value gets a mode-specific message, is cleared and cancels the
    ''' edit. Zero passes here and is refused later by btnStore_Click. A positive deduction is
    ''' compared with the member's balance: with 50 points stored, entering 60 in deduct-score mode
    ''' is refused. Adding points has no upper limit.
    ''' </summary>
    Private Sub txtQuickValue_EditorValidating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles txtQuickValue.EditorValidating

        If Len(txtQuickValue.EditorValue) < 1 Then
            Exit Sub
        End If

        ' The text is parsed here rather than read from EditorNumericValue, matching how
        ' pQuickStoreValue reads the amount.
        Dim nVal As Single = TxtToNum(txtQuickValue.EditorValue)

        Dim sMsg As String = ""

        If nVal < 0 Then
            Select Case m_QuickStoreType
                Case lbeQuickStoreType.qkAddScore
                    sMsg = "积分数不能为负值！"
                Case lbeQuickStoreType.qkDeductScore
                    sMsg = "扣除积分数不能为负值！"
                Case lbeQuickStoreType.qkDeductValue
                    sMsg = "扣除储值数不能为负值！"
            End Select
            MsgBox(sMsg, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            txtQuickValue.EditorValue = ""
            e.Cancel = True
            Exit Sub
        ElseIf nVal <= 0 Then

            Exit Sub
        End If

        'Validate.
        Select Case m_QuickStoreType
            Case lbeQuickStoreType.qkDeductScore
                If nVal > m_MemberRecord.MemberDataRecord.StoredScoreQty Then
                    sMsg = "扣除积分不能>会员已有积分数量！"
                End If
            Case lbeQuickStoreType.qkDeductValue
                If nVal > m_MemberRecord.MemberDataRecord.StoredValueAmount Then
                    sMsg = "扣除储值数不能>会员已有储值数量！"
                End If
        End Select

        If Len(sMsg) > 0 Then
            MsgBox(sMsg, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            txtQuickValue.EditorValue = ""
            e.Cancel = True
        Else

        End If

    End Sub

    Private Sub btnGetCard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetCard.Click
        Me.pGetCard()
        ' Focus returns to the amount box whether or not a card was read.
        txtQuickValue.EditorSelect()
    End Sub

    ''' <summary>
    ''' Returns True only when a member was chosen; that member then replaces the current order. On
    ''' cancel the current order is left as it was.
    ''' </summary>
    Private Function pGetCard() As Boolean
        Dim f As New frmGetMemberRecord

        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.CreateEmptySalesOrder(f.MemberRecord.MemberID, True)
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnStore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStore.Click
        ' A walk-in record has no card to credit or debit, so a card must be read first.
        If Me.m_MemberRecord.IsFIT() Then
            MsgBox("请读卡！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Exit Sub
        End If

        ' Rejects zero and negatives, including an empty box.
        If txtQuickValue.EditorNumericValue <= 0 Then
            MsgBox("值不能为0!", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            txtQuickValue.EditorSelect()
            Exit Sub
        End If

        Me.pQuickStoreValue()
    End Sub

    Private Sub pQuickStoreValue()
        Select Case m_QuickStoreType
            ' Only the two deduction modes ask for the member password; a failed or cancelled
            ' check stops without touching the order.
            Case lbeQuickStoreType.qkDeductScore, lbeQuickStoreType.qkDeductValue
                If TCommonOperation.gValidMemberPwd(Me.m_MemberRecord) = False Then
                    Exit Sub
                End If
        End Select

        Dim nStoreVal As Single = TxtToNum(txtQuickValue.EditorValue)

        If nStoreVal > 0 Then
            ' The order here matters: first the stored rule, then the mode operation, then
            ' CalculateFts, so the totals reflect the amount before checkout.
            m_QuickStoreHeaderFormula.SetStoredRule(nStoreVal, Nothing)
            Select Case m_QuickStoreType
                Case lbeQuickStoreType.qkAddScore
                    m_QuickStoreHeaderFormula.QuickAddScoreQty(nStoreVal)
                Case lbeQuickStoreType.qkDeductScore
                    m_QuickStoreHeaderFormula.QuickDeductScoreQty(nStoreVal)
                Case lbeQuickStoreType.qkDeductValue
                    m_QuickStoreHeaderFormula.QuickDeductStoredValue(nStoreVal)
                Case Else
                    Exit Sub
            End Select

            m_QuickStoreHeaderFormula.CalculateFts()

            Dim oTermsPaymentArgs As New CTermsPaymentArgs(m_QuickStoreHeaderFormula, m_QuickStoreHeaderFormula.SalesOrderHeaderRecord)

            ' The follow-up steps run only after the transaction committed.
            If Me.QuickCheckout() Then
                ' The upgrade's message and result are not used here.
                Me.OnMemberAutoUpgrade(m_QuickStoreHeaderFormula.MemberRecord, "")
                Me.pAddSysLog()

                If chkAutoSendMsg.Checked AndAlso m_MemberRecord.IsFIT() = False _
                    AndAlso g_App.MsgSupplier.MsgEnabled Then
                    Me.pSendMemberMsg()
                End If

                ' In the stopped state, the member and member data are reloaded so the control
                ' shows post-checkout balances, and input is locked while Print is unlocked.
                ' Otherwise a walk-in order is started for the next card.
                If g_App.VersionInfo.IsSinglePCVersion() OrElse g_App.CoreParameter.PlaceParams.结帐后是否设置为停用状态 = Enums.lbeYesNo.Yes Then

                    Me.m_QuickStoreHeaderFormula.MemberRecord.GetDetail()
                    Me.m_QuickStoreHeaderFormula.MemberRecord.MemberDataRecord.GetDetail()
                    CtlMemberInfo1.SetValuesToControl(m_QuickStoreHeaderFormula.MemberRecord)
                    pEnableControls(False)
                    m_IsStoppedState = True
                Else
                    Me.CreateEmptySalesOrder(0, True)
                End If

            End If
        Else
            ' Reached when the text parses to 0 or less; the message depends on the mode.
            Dim sMsg As String = ""
            Select Case m_QuickStoreType
                Case lbeQuickStoreType.qkAddScore
                    sMsg = "积分数不能为空！"
                Case lbeQuickStoreType.qkDeductScore
                    sMsg = "扣除积分数不能为空！"
                Case lbeQuickStoreType.qkDeductValue
                    sMsg = "扣除储值数不能为空！"
            End Select
            MsgBox(sMsg, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            txtQuickValue.Select()
        End If
    End Sub

    ''' <summary>
    ''' Shipping, CloseOrder, increase-data generation and batch queuing run before the transaction;
    ''' only CheckOutOrder runs inside it. Failure is detected through DB.Errors as well as through
    ''' exceptions, and both paths roll back and return False.
    ''' </summary>
    Public Function QuickCheckout() As Boolean
        Try
            Dim oQuickStoreHeaderFormula As CQuickStoreHeaderFormula = m_QuickStoreHeaderFormula
            oQuickStoreHeaderFormula.Shipping()
            oQuickStoreHeaderFormula.CloseOrder()
            Dim oIncreaseData As CIncreaseData = oQuickStoreHeaderFormula.GenMemberIncreaseData()
            oQuickStoreHeaderFormula.AddRecordsToBatchSubmit()

            g_App.DB.BeginTransaction()
            oQuickStoreHeaderFormula.CheckOutOrder(0)

            If g_App.DB.Errors.Count() > 0 Then
                g_App.DB.RollbackTransaction()
                g_App.DB.DisplayErrorMsgIfExist()

                Return False
            Else
                g_App.DB.CommitTransaction()

                Return True
            End If

        Catch ex As Exception
            ' The exception may come from a step before BeginTransaction, so a rollback is
            ' attempted only if a transaction is open.
            If g_App.DB.isTransacting() Then
                g_App.DB.RollbackTransaction()
            End If
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)

            Return False
        End Try
    End Function

    ''' <summary>
    ''' The sender is created on first use and kept for later messages.
    ''' </summary>
    Private Sub pSendMemberMsg()
        If m_MsgSender Is Nothing Then

            m_MsgSender = New Sys.Msg.CMsgSender(g_App)
        End If

        ' Sends the current member ID and the order header that was just checked out.
        m_MsgSender.SendMemberConsumeMsg(m_FuncKey, m_MemberRecord.MemberID, _
            Me.m_QuickStoreHeaderFormula.SalesOrderHeaderRecord)
    End Sub

    ''' <summary>
    ''' Re-parses the entered amount for the log text; the deduct-value mode builds its own wording,
    ''' and each mode uses its own log type.
    ''' </summary>
    Private Sub pAddSysLog()
        Dim nStoreVal As Single = TxtToNum(txtQuickValue.EditorValue)
        Dim sLogText As String = Me.m_QuickStoreHeaderFormula.MemberRecord.GetSysLogText() & ",积分:" & nStoreVal

        Select Case m_QuickStoreType
            Case lbeQuickStoreType.qkAddScore
                g_App.AddSysLog(Enums.lbeLogOpType.QuickAddMemberScore, sLogText)
            Case lbeQuickStoreType.qkDeductScore
                g_App.AddSysLog(Enums.lbeLogOpType.QuickUseMemberScore, sLogText)
            Case lbeQuickStoreType.qkDeductValue
                sLogText = Me.m_QuickStoreHeaderFormula.MemberRecord.GetSysLogText() & ",扣储值:" & nStoreVal & "元"
                g_App.AddSysLog(Enums.lbeLogOpType.QuickMemberUseValue, sLogText)
        End Select
    End Sub

    ''' <summary>
    ''' Print is enabled exactly when input is disabled. Disabling also clears the entered values.
    ''' </summary>
    ''' <summary>
    ''' A new quick points / stored-value order for the member (0: walk-in customer), leaving the stopped state;
    ''' bUpdateFormControls shows them on the form.
    ''' </summary>
    Private Sub CreateEmptySalesOrder(ByVal nMemberID As Integer, ByVal bUpdateFormControls As Boolean)
        ' Leaving the stopped state re-enables input before the new member is loaded.
        If m_IsStoppedState Then
            pEnableControls(True)
            m_IsStoppedState = False
        End If
        m_MemberRecord = gGetMemberRecord(m_MemberTbl, nMemberID)
        ' All three modes build their order with the ChargePoint sales order type.
        m_QuickStoreHeaderFormula = New CQuickStoreHeaderFormula(gNewOrderHeaderRecord(Enums.lbeSalesOrderType.ChargePoint), m_MemberRecord)
        If bUpdateFormControls Then pUpdateFormControls()
    End Sub


    Private Sub pEnableControls(ByVal bEnabled As Boolean)
        txtQuickValue.Enabled = bEnabled

        btnStore.Enabled = bEnabled
        txtNote.Enabled = bEnabled

        ' Called with False only from the stopped-state branch of pQuickStoreValue, and with True
        ' from CreateEmptySalesOrder.
        btnPrint.Enabled = Not bEnabled

        If bEnabled = False Then
            txtQuickValue.EditorValue = ""
            txtNote.EditorValue = ""
        End If
    End Sub

    Private Sub pUpdateFormControls()
        ' Updates the member display only once an order formula exists.
        If Not m_QuickStoreHeaderFormula Is Nothing Then
            CtlMemberInfo1.SetValuesToControl(m_MemberRecord)
        End If
    End Sub

    ''' <summary>
    ''' Membe auto upgrade....
    ''' </summary>
    ''' <param name="oMemberRecord">会员信息.</param>
    Private Function OnMemberAutoUpgrade(ByVal oMemberRecord As CMemberTbl.CMemberRecord, ByRef rtMsg As String) As Boolean
        ' Returns False without trying when there is no record or the record is a walk-in;
        ' otherwise the result comes from CMemberUpgradeOp.AutoUpgrade with the cached upgrade
        ' table.
        If oMemberRecord Is Nothing Then
            Return False
        End If

        If oMemberRecord.IsFIT Then
            Return False
        End If

        If m_MemberUpgradeTbl Is Nothing Then
            m_MemberUpgradeTbl = New CMemberUpgradeTbl(g_App)
            m_MemberUpgradeTbl.LoadFromTable()
        End If

        Dim oMemberUpgradeOp As New Arithmetic.CMemberUpgradeOp(g_App)

        Return oMemberUpgradeOp.AutoUpgrade(m_MemberUpgradeTbl, oMemberRecord, rtMsg)
    End Function

    Private Sub txtQuickValue_Load(sender As Object, e As EventArgs) Handles txtQuickValue.Load

    End Sub
End Class
