' Converts a member's stored points into stored value through a points-to-money exchange order. A
' member is loaded from the constructor's ID or from the card-lookup dialog, and pCalc shows the
' cash equivalent while points are typed. On checkout the input is validated and an order header
' plus a stored-value history record are built. Both are posted with the member's balance change
' in one transaction on m_MemberTbl.DB, and a message may then be sent. The auto-send checkbox is
' saved and restored through m_FormSetting.
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.Order
Imports VIPCardLibrary.Enums
Imports lbnDataAccess = lbDataAccessHelper.lbnDataAccess
Imports lbnUser = lbDataAccessHelper.lbnUser
Imports VIPCardLibrary

Public Class frmScoreExchangeStoredVal
    Private Const C_FuncKey As String = "opScoreExchangeStoredVal"

    ''' <summary>
    ''' Created in the constructor, so the read-only table in CreateEmptySalesOrder is built only if
    ''' this is Nothing. Its DB also carries the checkout transaction.
    ''' </summary>
    Private m_MemberTbl As CMemberTbl
    Private m_MemberRecord As CMemberTbl.CMemberRecord

    Private m_SalesOrderHeaderTbl As CSalesOrderHeaderTbl
    Private m_SalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
    Private m_MsgSender As VIPCardLibrary.Sys.Msg.CMsgSender

    Private m_FormSetting As TFormSetting

    ''' <summary>
    ''' An ID of zero or less gives a walk-in (FIT) record with the inputs disabled. A positive ID
    ''' loads that member's detail and member data with the inputs enabled.
    ''' </summary>
    Public Sub CreateEmptySalesOrder(Optional ByVal nMemberID As Integer = 0)
        pEnableControls(nMemberID > 0)
        If m_MemberTbl Is Nothing Then
            m_MemberTbl = New CMemberTbl(g_App, False, False)  '不用于更新，只读卡用，不需要加读写锁，加读写锁反而麻烦，导致返回时需要结束事务
        End If

        If nMemberID < 1 Then
            m_MemberRecord = New CMemberTbl.CMemberFITRecord(m_MemberTbl)
        Else '读取会员数据
            m_MemberRecord = CType(m_MemberTbl.NewRecord(), CMemberTbl.CMemberRecord)
            m_MemberRecord.MemberID = nMemberID
            m_MemberRecord.GetDetail()
            ' The ID is set again after GetDetail so that SafeCreateMemberData works from the
            ' requested ID whatever GetDetail left in the record.
            m_MemberRecord.MemberID = nMemberID
            m_MemberRecord.SafeCreateMemberData()
        End If
        ' Making this the table's current record points table-level work, including CtlMemberInfo1
        ' bound to this table, at the loaded member.
        m_MemberTbl.CurRecord = m_MemberRecord

        txtCostScoreQty.EditorValue = ""
        txtNote.EditorValue = ""

        CtlMemberInfo1.SetValuesToControl(m_MemberRecord)

        If txtCostScoreQty.Enabled Then
            txtCostScoreQty.EditorSelect()
        End If
    End Sub

    Private Sub btnGetCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetCard.Click
        Dim frmGetMemberRecord As New frmGetMemberRecord
        If frmGetMemberRecord.ShowDialog = DialogResult.OK Then
            CreateEmptySalesOrder(frmGetMemberRecord.MemberRecord.MemberID)
        End If
    End Sub

    Private Sub btnClearForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearForm.Click
        txtCostScoreQty.EditorValue = ""
        txtNote.EditorValue = ""
    End Sub


    Private Sub btnCheckOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckOut.Click
        ' Checks run in order: card read, positive quantity, enough points, confirmation, member
        ' password. Any failure returns before anything is written.
        If m_MemberRecord.MemberID < 1 Then
            MsgBox("请读卡...", vbCritical, g_App.MsgBoxTitle)
            Return
        End If

        If TxtToNum(txtCostScoreQty.EditorValue) <= 0 Then
            MsgBox("请输入兑换积分数量！", vbCritical, g_App.MsgBoxTitle)
            txtCostScoreQty.EditorSelect()
            Return
        End If

        Dim nQty As Single = CSng(TxtToNum(txtCostScoreQty.EditorValue))
        ' For example, with a balance of 500 points, entering 600 is rejected here.
        If nQty > m_MemberRecord.MemberDataRecord.StoredScoreQty Then
            MsgBox("兑换积分数量大于会员积分数量！", vbCritical, g_App.MsgBoxTitle)
            txtCostScoreQty.EditorSelect()
            Return
        End If

        If MsgBox("真要进行兑换吗？", vbQuestion + vbYesNo, g_App.MsgBoxTitle) = vbNo Then
            Return
        End If

        If Not gValidMemberPwd(m_MemberRecord) Then
            Return
        End If

        Try
            ' A fresh header is made on each checkout, so a second exchange never reuses a header
            ' that was already submitted.
            SafeCreateOrderHeaderRecord()

            Dim MyStoredValExchangeTbl As CMemberStoredValHistoryTbl
            Dim MyStoredValHistoryRecord As CMemberStoredValHistoryTbl.CMemberStoredValHistoryRecord

            ' pCalc also refreshes the money label and gives the amount rounded to two decimals.
            Dim dblStoredValAmount As Double = pCalc()
            MyStoredValExchangeTbl = New CMemberStoredValHistoryTbl(g_App, m_MemberRecord, m_SalesOrderHeaderRecord)
            m_SalesOrderHeaderRecord.MemberID = m_MemberRecord.MemberID
            m_SalesOrderHeaderRecord.OrderNote = CStr(txtNote.EditorValue)

            MyStoredValHistoryRecord = CType(MyStoredValExchangeTbl.NewRecord(lbnDataAccess.lbeRecordState.rsAdded), CMemberStoredValHistoryTbl.CMemberStoredValHistoryRecord)

            With MyStoredValHistoryRecord
                .ReasonID = m_SalesOrderHeaderRecord.OrderType
                .Note = CStr(txtNote.EditorValue)
                ' Points are stored negative (spent) and money positive. At a rate of 100,
                ' entering 250 gives -250 points and 2.5.
                .StoredScoreQty = -TxtToNum(txtCostScoreQty.EditorValue)
                .StoredValueAmount = CSng(Math.Abs(dblStoredValAmount))
            End With
            MyStoredValHistoryRecord.SetValuesToFields()

            With m_SalesOrderHeaderRecord
                .ClearPayments()

                .StoredValueAmount = MyStoredValHistoryRecord.StoredValueAmount
                ' Taking Abs and negating keeps the header's points negative whatever sign the
                ' history record holds.
                .StoredScoreQty = -Math.Abs(MyStoredValHistoryRecord.StoredScoreQty)
            End With

            'Post 
            m_MemberTbl.DB.BeginTransaction()
            ' The header is submitted before its history record, inside the transaction opened
            ' just above.
            m_SalesOrderHeaderRecord.SubmitExtend(False)
            MyStoredValHistoryRecord.SubmitExtend(True)

            With m_MemberRecord.MemberDataRecord
                ' Clearing first keeps deltas from any earlier update out of this change.
                ' OnUpdateCoreData then applies -points and +money to the member's balances.
                .IncreaseData.Clear()
                .IncreaseData.StoredScoreQty = MyStoredValHistoryRecord.StoredScoreQty
                .IncreaseData.StoredValueAmount = MyStoredValHistoryRecord.StoredValueAmount
                .OnUpdateCoreData(.IncreaseData)
            End With

            ' Failures are read from DB.Errors rather than thrown. Rollback discards the header,
            ' history and balance change together.
            If m_MemberTbl.DB.Errors.Count > 0 Then
                m_MemberTbl.DB.RollbackTransaction()
                m_MemberTbl.DB.DisplayErrorMsgIfExist()
            Else
                m_MemberTbl.DB.CommitTransaction()

                ' A message goes out only when the box is ticked, the member is not a walk-in and
                ' the supplier has messaging enabled.
                If chkAutoSendMsg.Checked AndAlso Not m_MemberRecord.IsFIT AndAlso g_App.MsgSupplier.MsgEnabled Then
                    pSendMemberMsg()
                End If

                ' When this setting is Yes, fresh balances are reloaded and shown, and input stays
                ' locked until another card is read. Otherwise the form resets to an empty walk-in
                ' order.
                If g_App.CoreParameter.PlaceParams.结帐后是否设置为停用状态 = lbeYesNo.Yes Then
                    m_MemberRecord.MemberDataRecord.GetDetail()
                    CtlMemberInfo1.SetValuesToControl(m_MemberRecord)
                    pEnableControls(False)
                Else
                    CreateEmptySalesOrder(0)
                End If
            End If
        Catch ex As Exception
            ' Exceptions raised before BeginTransaction leave no transaction open, so rollback
            ' runs only when one is active.
            If g_App.DB.isTransacting() Then
                g_App.DB.RollbackTransaction()
            End If

            MsgBox(ex.Message, vbCritical, g_App.MsgBoxTitle)
        End Try
    End Sub

    ''' <summary>
    ''' The sender is created on first use and reused for later checkouts.
    ''' </summary>
    Private Sub pSendMemberMsg()
        If m_MsgSender Is Nothing Then
            m_MsgSender = New VIPCardLibrary.Sys.Msg.CMsgSender(g_App)
        End If

        m_MsgSender.SendMemberConsumeMsg(C_FuncKey, m_MemberRecord.MemberID, m_SalesOrderHeaderRecord)
    End Sub

    Private Sub pEnableControls(ByVal bEnabled As Boolean)
        txtCostScoreQty.Enabled = bEnabled
        txtNote.Enabled = bEnabled
        btnCheckOut.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' The member table and nulled fields are set before InitializeComponent. CreateEmptySalesOrder
    ''' runs last because it fills controls that must already exist.
    ''' </summary>
    Public Sub New(ByVal nMemberID As Integer)
        m_SalesOrderHeaderTbl = Nothing
        m_MsgSender = Nothing
        m_MemberTbl = New CMemberTbl(g_App, True, False)
        ' 此调用是设计器所必需的。
        InitializeComponent()

        Dim nCostScoreValue As Single = g_App.CoreParameter.ConsumeParams.积分抵现值
        ' With a rate of 100 the label reads "100: 1 …", meaning 100 points buy 1 yuan.
        lblCurRate.Text = CStr(nCostScoreValue) + ": 1 (注：表示可用" + CStr(nCostScoreValue) + "积分，兑换1元)"
        lblExchangeMoney.Text = ""

        CtlMemberInfo1.Init(m_MemberTbl, True)
        CreateEmptySalesOrder(nMemberID)
    End Sub

    Private Sub txtCostScoreQty_EditorTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCostScoreQty.EditorTextChanged
        ' The cash label follows every keystroke, not only checkout.
        pCalc()
    End Sub

    Private Sub txtCostScoreQty_EditorValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCostScoreQty.EditorValidating
        ' Empty text passes, so the field can be cleared. Non-numeric text cancels validation,
        ' which keeps focus in the field.
        If Len(txtCostScoreQty.EditorValue) > 0 AndAlso Not IsNumeric(txtCostScoreQty.EditorValue) Then
            MsgBox("必须输入数字！", vbCritical, g_App.MsgBoxTitle)
            e.Cancel = True
            Return
        End If
    End Sub

    ''' <summary>
    ''' Divides the typed points by the configured rate and rounds to two decimals. For example, 250
    ''' points at a rate of 100 gives 2.5, shown as "2.50".
    ''' </summary>
    Private Function pCalc() As Double
        Dim nCostScoreValue As Single
        Dim nScoreQty As Single = CSng(TxtToNum(txtCostScoreQty.EditorValue))
        nCostScoreValue = g_App.CoreParameter.ConsumeParams.积分抵现值
        Dim dbl As Double = Math.Round(nScoreQty / nCostScoreValue, 2)
        lblExchangeMoney.Text = Format(dbl, "0.00")

        Return dbl
    End Function

    Private Sub frmScoreExchangeStoredVal_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Saves the checkbox state registered in Load for the next time the form opens.
        m_FormSetting.StoreLastValues()
    End Sub

    Private Sub frmScoreExchangeStoredVal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F1 reads a card and F2 clears the inputs. F3 checks out only when the button is enabled,
        ' so the keyboard cannot bypass the walk-in lock. Esc asks before closing.
        Select Case e.KeyCode
            Case Windows.Forms.Keys.F1
                btnGetCard_Click(sender, e)
            Case Windows.Forms.Keys.F2
                btnClearForm_Click(sender, e)
            Case Windows.Forms.Keys.F3
                If btnCheckOut.Enabled Then
                    btnCheckOut_Click(sender, e)
                End If
            Case Windows.Forms.Keys.Escape
                If MsgBox("要退出吗？", vbYesNo + vbQuestion, g_App.MsgBoxTitle) = vbYes Then
                    Me.Close()
                End If
        End Select
    End Sub

    Private Sub frmScoreExchangeStoredVal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_FormSetting = New TFormSetting(g_App, Me)
        ' The checkbox must be registered before ReadlastValues so its last state is restored.
        ' gSetAotoSendMsgControl is then applied after that restore.
        m_FormSetting.Add(chkAutoSendMsg)
        m_FormSetting.ReadlastValues()

        gSetAotoSendMsgControl(chkAutoSendMsg)
    End Sub

    ''' <summary>A new exchange order, the current record of the form's order table (made once).</summary>
    Private Function SafeCreateOrderHeaderRecord() As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
        ' The table is built once with the member-exchange order type. Each call adds a new
        ' record, makes it current and stamps it with g_App.OpShopID.
        If m_SalesOrderHeaderTbl Is Nothing Then m_SalesOrderHeaderTbl = New CSalesOrderHeaderTbl(g_App, Enums.lbeSalesOrderType.eMemberExchange)
        m_SalesOrderHeaderRecord = CType(m_SalesOrderHeaderTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsAdded), CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
        m_SalesOrderHeaderTbl.CurRecord = m_SalesOrderHeaderRecord
        m_SalesOrderHeaderRecord.ShopID = g_App.OpShopID
        Return m_SalesOrderHeaderRecord
    End Function

End Class
