' Lets an operator turn a member's stored value into cash at a configured rate. A member is loaded
' through CreateEmptySalesOrder, called from the constructor or after the card dialog, and it also
' shows the most cash allowed. Typing an amount calls pCalc, which shows the stored value that
' amount will cost. btnCheckOut_Click checks the input, then writes a negative-cash exchange
' order, a stored-value history entry and the member's balance change in one database transaction.
' m_SalesOrderHeaderRecord is shared: SafeCreateOrderHeaderRecord replaces it before each submit,
' and pSendMemberMsg reads it after the commit.
Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.Order

Public Class frmStoredValExchangeMoney
    Inherits Form
    ''' <summary>
    ''' Passed to the message sender as the function key when a member message is sent after an
    ''' exchange.
    ''' </summary>
    Private C_FuncKey As String = "opStoredValExchangeMoney"

    ''' <summary>
    ''' Built when the form is created, so the Nothing check in CreateEmptySalesOrder only matters
    ''' if this is cleared later.
    ''' </summary>
    Private m_MemberTbl As CMemberTbl = New CMemberTbl(g_App, True, False)
    Private m_MemberRecord As CMemberTbl.CMemberRecord
    Private m_SalesOrderHeaderTbl As CSalesOrderHeaderTbl = Nothing
    Private m_SalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
    Private m_MsgSender As Sys.Msg.CMsgSender = Nothing

    Private m_FormSetting As TFormSetting

    Sub New(ByVal nMemberID As Integer)

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Dim fSingle As Single
        ' The rate is stored per 100 units of stored value, so a rate of 80 means 100 stored value
        ' gives 80 in cash.
        fSingle = g_App.CoreParameter.ConsumeParams.储值兑现比例
        lblCurRate.Text = "100 : " & fSingle & " (注：表示100储值可以提取" & fSingle & "元)"
        lblMaxAllowMoney.Text = ""
        lblUseStoredVal.Text = ""
        '初始化会员信息控件
        CtlMemberInfo1.Init(m_MemberTbl, True)
        ' The whole form state comes from here; a member ID below 1 leaves the inputs and checkout
        ' disabled until a card is read.
        CreateEmptySalesOrder(nMemberID)
    End Sub
    Public Sub CreateEmptySalesOrder(Optional ByVal nMemberID As Integer = 0)
        SafeCreateOrderHeaderRecord()
        ' Only a real member ID (greater than 0) enables entry and checkout.
        pEnableControls(nMemberID > 0)
        If m_MemberTbl Is Nothing Then m_MemberTbl = New CMemberTbl(g_App, False, False)
        ' Without an ID, a CMemberFITRecord is used, so MemberID stays below 1 and
        ' btnCheckOut_Click refuses to run.
        If nMemberID < 1 Then
            m_MemberRecord = New CMemberTbl.CMemberFITRecord(m_MemberTbl)
        Else
            m_MemberRecord = m_MemberTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsModified)
            m_MemberRecord.MemberID = nMemberID
            m_MemberRecord.GetDetail()
            m_MemberRecord.MemberID = nMemberID
            m_MemberRecord.SafeCreateMemberData()
        End If
        ' Making it the table's current record must happen before the info control is filled from
        ' it.
        m_MemberTbl.CurRecord = m_MemberRecord
        txtTakeOutMoney.EditorValue = ""
        txtNote.EditorValue = ""
        CtlMemberInfo1.SetValuesToControl(m_MemberRecord)
        If txtTakeOutMoney.Enabled Then txtTakeOutMoney.EditorSelect()
        '计算可以提现的金额值
        Dim currAmount, rate As Single
        rate = g_App.CoreParameter.ConsumeParams.储值兑现比例
        ' For example, 500 stored value at rate 80 gives 500 × 0.8 = 400 as the most cash allowed.
        currAmount = m_MemberRecord.MemberDataRecord.StoredValueAmount * (rate / 100)
        If currAmount < 0 Then currAmount = 0 '如果储值已经为负数，就显示为0吧，不能为负数，否则，会员可以提出负数的现金，不就可以赚钱啦
        lblMaxAllowMoney.Text = CFormat.FormatMoney(currAmount) & " 元"
    End Sub
    Private Sub btnGetCard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetCard.Click
        Dim vform As New frmGetMemberRecord
        If vform.ShowDialog() = DialogResult.OK Then
            ' Reloads the form for the chosen member, which also resets the order record and the
            ' inputs.
            CreateEmptySalesOrder(vform.MemberRecord.MemberID)
        End If
    End Sub

    Private Sub btnClearForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearForm.Click
        ' Only the inputs are cleared; the loaded member and the order record stay as they are.
        txtTakeOutMoney.EditorValue = ""
        txtNote.EditorValue = ""
    End Sub

    Private Sub btnCheckOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckOut.Click
        ' Checks run in order: card read, positive amount, within the limit, confirmation, then
        ' password. Any failure leaves the data untouched.
        If m_MemberRecord.MemberID < 1 Then
            MsgBox("请读卡...", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Exit Sub
        End If
        If TxtToNum(txtTakeOutMoney.EditorValue) <= 0 Then
            MsgBox("请输入兑换储值数量！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            txtTakeOutMoney.EditorSelect()
            Exit Sub
        End If
        Dim vTakeOutMoney, currAmount, rate As Single
        vTakeOutMoney = TxtToNum(txtTakeOutMoney.EditorValue)
        rate = g_App.CoreParameter.ConsumeParams.储值兑现比例
        currAmount = m_MemberRecord.MemberDataRecord.StoredValueAmount * (rate / 100)
        ' The limit is computed the same way as the label, but it is not clamped at zero here; a
        ' negative balance still rejects any positive amount.
        If vTakeOutMoney > currAmount Then
            MsgBox("提现数量大于最大允许提现数量！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            txtTakeOutMoney.EditorSelect()
            Exit Sub
        End If
        If MsgBox("真要进行兑换吗？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, g_App.MsgBoxTitle) = MsgBoxResult.No Then Exit Sub

        If Not TCommonOperation.gValidMemberPwd(m_MemberRecord) Then Exit Sub
        Try
            ' For example, 100 cash at rate 80 costs 125 stored value. With 200 stored value, the
            ' limit is 160, so the request passes.
            Dim vPayAmount As Double = pCalc()
            ' A fresh added record is made for each submit, so a repeated checkout never reuses an
            ' order that was already written.
            SafeCreateOrderHeaderRecord()
            Dim tbl As New CMemberStoredValHistoryTbl(g_App, m_MemberRecord, m_SalesOrderHeaderRecord)
            '-------------------------------------------
            '构造销售订单
            m_SalesOrderHeaderRecord.MemberID = m_MemberRecord.MemberID
            m_SalesOrderHeaderRecord.OrderNote = txtNote.EditorValue
            Dim rec As CMemberStoredValHistoryTbl.CMemberStoredValHistoryRecord = tbl.NewRecord
            With rec
                ' The history entry gets the order's type (member exchange) as its reason.
                .ReasonID = m_SalesOrderHeaderRecord.OrderType
                .Note = txtNote.EditorValue
                ' Both amounts are negative because money leaves the member. In the example, the
                ' order records -100 cash and -125 stored value, and the history records -125.
                .StoredValueAmount = -vPayAmount
                .StoredScoreQty = 0
            End With
            rec.SetValuesToFields()
            With m_SalesOrderHeaderRecord
                .ClearPayments()
                '账户信息
                .Payment_Cash = -vTakeOutMoney '记录会员提出的现金
                .TotalAmount = -vTakeOutMoney
                .TotalAmountDiscount = -vTakeOutMoney
                '储值信息
                .StoredValueAmount = -vPayAmount
                .StoredScoreQty = 0
            End With
            '-------------------------------------------------
            g_App.DB.BeginTransaction()
            m_SalesOrderHeaderRecord.SubmitExtend(False)
            rec.SubmitExtend(False)
            '将积分，储值更新到 m_MemberRecord中
            With m_MemberRecord.MemberDataRecord
                ' IncreaseData is cleared first so it holds only this exchange's change before
                ' OnUpdateCoreData applies it.
                .IncreaseData.Clear()
                .IncreaseData.StoredScoreQty -= rec.StoredScoreQty
                .IncreaseData.StoredValueAmount += rec.StoredValueAmount
                .OnUpdateCoreData(.IncreaseData)
            End With
            '------------------------------------------
            If g_App.DB.Errors.Count > 0 Then
                g_App.DB.RollbackTransaction()
                g_App.DB.DisplayErrorMsgIfExist()
            Else
                g_App.DB.CommitTransaction()
                ' The message is sent before the form is reset, because it reads the order record
                ' that CreateEmptySalesOrder would replace.
                If chkAutoSendMsg.Checked AndAlso (Not m_MemberRecord.IsFIT()) AndAlso g_App.MsgSupplier.MsgEnabled Then pSendMemberMsg()
                ' If the setting asks to disable after checkout, the member stays shown with
                ' refreshed data and the inputs locked. Otherwise the form returns to its empty
                ' state.
                If g_App.CoreParameter.PlaceParams.结帐后是否设置为停用状态 = Enums.lbeYesNo.Yes Then
                    '置为停用
                    m_MemberRecord.MemberDataRecord.GetDetail()
                    CtlMemberInfo1.SetValuesToControl(m_MemberRecord)
                    pEnableControls(False)
                Else
                    CreateEmptySalesOrder()
                End If
            End If
        Catch ex As Exception
            ' The rollback runs only if the transaction was opened, since the exception may come
            ' before BeginTransaction.
            If g_App.DB.isTransacting Then g_App.DB.RollbackTransaction()
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        End Try
    End Sub
    Private Sub pSendMemberMsg()
        ' The sender is created on first use and kept for later sends.
        If m_MsgSender Is Nothing Then
            m_MsgSender = New Sys.Msg.CMsgSender(g_App)
        End If
        m_MsgSender.SendMemberConsumeMsg(C_FuncKey, m_MemberRecord.MemberID, m_SalesOrderHeaderRecord)
    End Sub
    Private Sub pEnableControls(ByVal bEnabled As Boolean)
        txtTakeOutMoney.Enabled = bEnabled
        txtNote.Enabled = bEnabled
        btnCheckOut.Enabled = bEnabled
    End Sub

    Private Sub txtCostScoreQty_EditorTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTakeOutMoney.EditorTextChanged
        ' Each keystroke refreshes the stored-value label; the value returned here is not used.
        pCalc()
    End Sub

    Private Sub txtCostScoreQty_EditorValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTakeOutMoney.EditorValidating
        ' An empty value is allowed. Non-numeric text is cleared, and Cancel keeps focus in the
        ' box.
        If Len(txtTakeOutMoney.EditorValue) > 0 AndAlso Not IsNumeric(txtTakeOutMoney.EditorValue) Then
            MsgBox("必须输入数字！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            txtTakeOutMoney.EditorValue = ""
            e.Cancel = True
            Exit Sub
        End If
    End Sub
    Private Function pCalc() As Double
        Dim fRate, fCurVal As Single
        fCurVal = TxtToNum(txtTakeOutMoney.EditorValue)
        fRate = g_App.CoreParameter.ConsumeParams.储值兑现比例
        ' Stored value used is cash divided by the rate, to the fen as the cash. At rate 80, 100
        ' cash uses 100 / 0.8 = 125 stored value.
        pCalc = Math.Round(fCurVal / (fRate / 100), 2)
        lblUseStoredVal.Text = pCalc
    End Function

    Private Sub frmStoredValExchangeMoney_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' m_FormSetting is created in Load, so this relies on Load having run.
        m_FormSetting.StoreLastValues()
    End Sub

    Private Sub frmStoredValExchangeMoney_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                ' The function keys reuse the button handlers. F3 checks Enabled so the keyboard
                ' cannot bypass pEnableControls.
                btnGetCard_Click(sender, e)
            Case Keys.F2
                btnClearForm_Click(sender, e)
            Case Keys.F3
                If btnCheckOut.Enabled Then btnCheckOut_Click(sender, e)
            Case Keys.Escape
                If MsgBox("要退出吗？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, g_App.MsgBoxTitle) = MsgBoxResult.Yes Then Me.Close()
        End Select
    End Sub

    Private Sub frmStoredValExchangeMoney_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        m_FormSetting = New TFormSetting(g_App, Me)
        m_FormSetting.Add(chkAutoSendMsg)
        ' Restores the remembered state of chkAutoSendMsg. gSetAotoSendMsgControl runs after it,
        ' so its changes override the restored state.
        m_FormSetting.ReadlastValues()
        TCommonOperation.gSetAotoSendMsgControl(chkAutoSendMsg)
    End Sub

    ''' <summary>A new exchange order, the current record of the form's order table (made once).</summary>
    Private Function SafeCreateOrderHeaderRecord() As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
        ' The table is created once with the member-exchange order type. Each call replaces only
        ' the record, which becomes the table's current record.
        If m_SalesOrderHeaderTbl Is Nothing Then m_SalesOrderHeaderTbl = New CSalesOrderHeaderTbl(g_App, Enums.lbeSalesOrderType.eMemberExchange)
        m_SalesOrderHeaderRecord = CType(m_SalesOrderHeaderTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsAdded), CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
        m_SalesOrderHeaderTbl.CurRecord = m_SalesOrderHeaderRecord
        m_SalesOrderHeaderRecord.ShopID = g_App.OpShopID
        Return m_SalesOrderHeaderRecord
    End Function

End Class
