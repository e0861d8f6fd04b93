' Lets an operator exchange a member's stored score for cash. A member is chosen through the
' member search dialog. The entered score quantity is then divided by the configured rate to show
' the cash amount. Check-out validates the input and asks for confirmation and the member
' password. It then saves an exchange order header and a score history row, both with negative
' amounts, and lowers the member's score inside one database transaction. The current member and
' order records live in fields that CreateEmptySalesOrder and SafeCreateOrderHeaderRecord replace,
' so each submit works on a freshly added order record.
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.Order
Imports VIPCardLibrary.Sys.Msg

Public Class frmScoreExchangeMoney

    '功能代码
    Private Const C_FuncKey As String = "opScoreExchangeMoney"

    ''' <summary>
    ''' Created in the constructor with flags differing from the fallback in CreateEmptySalesOrder;
    ''' its DB also runs the check-out transaction.
    ''' </summary>
    Private m_MemberTbl As CMemberTbl

    ''' <summary>
    ''' A walk-in record for IDs below 1, otherwise a loaded member; check-out rejects IDs below 1.
    ''' </summary>
    Private m_MemberRecord As CMemberTbl.CMemberRecord

    Private m_SalesOrderHeaderTbl As CSalesOrderHeaderTbl
    ''' <summary>
    ''' Replaced on every SafeCreateOrderHeaderRecord call; after a commit it is the saved order
    ''' handed to the message sender.
    ''' </summary>
    Private m_SalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord

    ''' <summary>
    ''' Created on the first message send and reused afterwards.
    ''' </summary>
    Private m_MsgSender As CMsgSender

    ''' <summary>
    ''' Built in Load and used again at close to store the auto-send checkbox state.
    ''' </summary>
    Private m_FormSetting As TFormSetting

    ''' <summary>
    ''' Resets the form for one member: a new order record, edit controls enabled only for a
    ''' positive ID, and cleared inputs. An ID of 0 or less gives a walk-in record, so check-out
    ''' stays blocked until a card is read.
    ''' </summary>
    Public Sub CreateEmptySalesOrder(Optional ByVal nMemberID As Integer = 0)
        SafeCreateOrderHeaderRecord()
        pEnableControls(nMemberID > 0)
        If m_MemberTbl Is Nothing Then
            m_MemberTbl = New CMemberTbl(g_App, False, False)
        End If
        If nMemberID < 1 Then
            m_MemberRecord = New CMemberTbl.CMemberFITRecord(m_MemberTbl)
        Else
            m_MemberRecord = CType(m_MemberTbl.NewRecord, CMemberTbl.CMemberRecord)
            m_MemberRecord.MemberID = nMemberID
            ' Loads the member by ID, then calls SafeCreateMemberData before the record becomes
            ' current, so check-out can read MemberDataRecord.StoredScoreQty.
            m_MemberRecord.GetDetail()

            m_MemberRecord.MemberID = nMemberID
            m_MemberRecord.SafeCreateMemberData()
        End If
        m_MemberTbl.CurRecord = m_MemberRecord
        txtCostScoreQty.EditorValue = ""
        txtNote.EditorValue = ""
        CtlMemberInfo1.SetValuesToControl(m_MemberRecord)
        ' Focus moves to the quantity box only when a real member enabled it.
        If txtCostScoreQty.Enabled = True Then
            txtCostScoreQty.EditorSelect()
        End If
    End Sub

    Private Sub btnGetCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetCard.Click
        Dim frmSearchMember As New frmGetMemberRecord
        If frmSearchMember.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Cancelling the dialog leaves the current member and order unchanged.
            CreateEmptySalesOrder(frmSearchMember.MemberRecord.MemberID)
        End If
    End Sub

    Private Sub btnClearForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearForm.Click
        ' Only clears the inputs; the member and the order record stay as they are.
        txtCostScoreQty.EditorValue = ""
        txtNote.EditorValue = ""
    End Sub

    Private Sub btnCheckOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckOut.Click
        ' Checks run in order: member read, positive quantity, enough score, confirmation, then
        ' password; any failure leaves the database untouched.
        If m_MemberRecord.MemberID < 1 Then
            MsgBox("请读卡...", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Exit Sub
        End If
        If TxtToNum(txtCostScoreQty.EditorValue) <= 0 Then
            MsgBox("请输入兑换积分数量！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            txtCostScoreQty.EditorSelect()
            Exit Sub
        End If
        Dim nCostScoreQty As Single = CType(TxtToNum(txtCostScoreQty.EditorValue), Single)
        ' Compared with the score loaded when the member was chosen, e.g. 300 stored allows 300
        ' but rejects 301.
        If nCostScoreQty > m_MemberRecord.MemberDataRecord.StoredScoreQty Then
            MsgBox("兑换积分数量大于会员积分数量！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            txtCostScoreQty.EditorSelect()
            Exit Sub
        End If
        If MsgBox("真要进行兑换吗？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, g_App.MsgBoxTitle) = vbNo Then
            Exit Sub
        End If
        If Not (TCommonOperation.gValidMemberPwd(m_MemberRecord)) Then
            Exit Sub
        End If
        Try
            ' Recomputes cash from the same text, e.g. 250 points at rate 100 gives 2.50.
            Dim nExchangeMoney As Double = pCalc()
            ' A new added header each time, so a second exchange on the same form never resubmits
            ' the earlier order.
            SafeCreateOrderHeaderRecord()
            Dim MemberStoredValHistoryTbl As New CMemberStoredValHistoryTbl(g_App, m_MemberRecord, m_SalesOrderHeaderRecord)
            m_SalesOrderHeaderRecord.MemberID = m_MemberRecord.MemberID
            m_SalesOrderHeaderRecord.OrderNote = CType(txtNote.EditorValue, String)
            Dim MemberStoredValHistoryRecord As CMemberStoredValHistoryTbl.CMemberStoredValHistoryRecord = CType(MemberStoredValHistoryTbl.NewRecord(lbeRecordState.rsAdded), CMemberStoredValHistoryTbl.CMemberStoredValHistoryRecord)
            With MemberStoredValHistoryRecord
                .ReasonID = m_SalesOrderHeaderRecord.OrderType
                .Note = CType(txtNote.EditorValue, String)
                ' Abs then negation makes the score change negative whatever sign was typed: 250
                ' and -250 both give -250.
                .StoredScoreQty = -1 * System.Math.Abs(TxtToNum(txtCostScoreQty.EditorValue))
            End With
            With m_SalesOrderHeaderRecord
                .ClearPayments()
                ' Cash is stored as a negative payment, so 2.50 becomes -2.50; total and
                ' discounted total match it and no stored value is used.
                .Payment_Cash = -1 * System.Math.Abs(nExchangeMoney)
                .TotalAmount = .Payment_Cash
                .TotalAmountDiscount = .Payment_Cash
                .StoredValueAmount = 0

                .StoredScoreQty = MemberStoredValHistoryRecord.StoredScoreQty
            End With
            ' Copies the history values into its fields before submitting.
            MemberStoredValHistoryRecord.SetValuesToFields()
            ' Header, history row and member score update share one transaction; errors gathered
            ' in DB.Errors decide between rollback and commit.
            m_MemberTbl.DB.BeginTransaction()
            m_SalesOrderHeaderRecord.SubmitExtend(False)
            MemberStoredValHistoryRecord.SubmitExtend(False)

            With m_MemberRecord.MemberDataRecord
                .IncreaseData.Clear()
                .IncreaseData.StoredScoreQty = MemberStoredValHistoryRecord.StoredScoreQty
                ' Passes the negative score change as the increment applied to the member's stored
                ' score.
                .OnUpdateCoreData(.IncreaseData)
            End With

            If m_MemberTbl.DB.Errors.Count > 0 Then
                m_MemberTbl.DB.RollbackTransaction()
                m_MemberTbl.DB.DisplayErrorMsgIfExist()
            Else
                m_MemberTbl.DB.CommitTransaction()

                ' Sends a message only after a commit, for a non-walk-in member, with the checkbox
                ' ticked and messaging enabled.
                If chkAutoSendMsg.Checked AndAlso (Not (m_MemberRecord.IsFIT())) AndAlso g_App.MsgSupplier.MsgEnabled Then
                    pSendMemberMsg()
                End If
                ' When the place parameter 结帐后是否设置为停用状态 is 是, the member is reloaded and the form
                ' is locked. Otherwise it resets to a walk-in.
                If g_App.CoreParameter.PlaceParams.结帐后是否设置为停用状态 = VIPCardLibrary.Enums.lbeYesNo.是 Then
                    m_MemberRecord.MemberDataRecord.GetDetail()
                    CtlMemberInfo1.SetValuesToControl(m_MemberRecord)
                    pEnableControls(False)
                Else
                    CreateEmptySalesOrder(0)
                End If
            End If
        Catch ex As Exception
            ' Rolls back any transaction still open on g_App.DB before showing the error.
            If g_App.DB.isTransacting() Then g_App.DB.RollbackTransaction()
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        End Try
    End Sub

    Private Sub pSendMemberMsg()
        If m_MsgSender Is Nothing Then
            m_MsgSender = New CMsgSender(g_App)
        End If
        ' Passes the form's function key and the just-committed order.
        m_MsgSender.SendMemberConsumeMsg(C_FuncKey, m_MemberRecord.MemberID, m_SalesOrderHeaderRecord)
    End Sub

    Private Sub pEnableControls(ByVal bEnabled As Boolean)
        txtCostScoreQty.Enabled = bEnabled
        txtNote.Enabled = bEnabled

        btnCheckOut.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' Fields are set before InitializeComponent; the label, member control and first order need
    ''' the controls, so they follow it.
    ''' </summary>
    Sub New(ByVal nMemberID As Integer)

        m_SalesOrderHeaderTbl = Nothing
        m_MsgSender = Nothing
        m_MemberTbl = New CMemberTbl(g_App, True, False)
        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Dim nme As Single = g_App.CoreParameter.ConsumeParams.积分抵现值
        ' Shows the rate as points per 1 yuan, e.g. 100: 1.
        lblCurRate.Text = nme & ": 1 (注：表示可用" & nme & "积分，兑换1元)"
        lblExchangeMoney.Text = ""

        CtlMemberInfo1.Init(m_MemberTbl, True)

        CreateEmptySalesOrder(nMemberID)
    End Sub

    Private Sub txtCostScoreQty_EditorTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCostScoreQty.EditorTextChanged
        ' Keeps the cash label current while the quantity is typed.
        pCalc()
    End Sub

    Private Sub txtCostScoreQty_EditorValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCostScoreQty.EditorValidating
        ' An empty box passes; non-numeric text cancels validation, keeping focus in the box.
        If Len(txtCostScoreQty.EditorValue) > 0 Then
            If Not (IsNumeric(txtCostScoreQty.EditorValue)) Then
                MsgBox("必须输入数字！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                e.Cancel = True
                Exit Sub
            End If
        End If
    End Sub

    Private Function pCalc() As Double
        Dim nMemberScoreQty As Single = TxtToNum(txtCostScoreQty.EditorValue)
        Dim nme As Single = g_App.CoreParameter.ConsumeParams.积分抵现值
        ' Rounded to 2 decimals, e.g. 10 points at rate 3 gives 3.33.
        Dim nExchangeMoney As Double = Math.Round(nMemberScoreQty / nme, 2)

        lblExchangeMoney.Text = Format(nExchangeMoney, "0.00")
        Return nExchangeMoney
    End Function

    Private Sub frmScoreExchangeMoney_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Saves the checkbox state that Load restores next time.
        m_FormSetting.StoreLastValues()
    End Sub

    Private Sub frmScoreExchangeMoney_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                btnGetCard_Click(sender, e)
            Case Keys.F2
                btnClearForm_Click(sender, e)
            Case Keys.F3
                ' F3 honours the button state, so the shortcut cannot check out while controls are
                ' disabled.
                If btnCheckOut.Enabled Then btnCheckOut_Click(sender, e)
            Case Keys.Escape
                If MsgBox("要退出吗？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, g_App.MsgBoxTitle) = vbYes Then
                    Me.Close()
                End If
        End Select
    End Sub

    Private Sub frmScoreExchangeMoney_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_FormSetting = New TFormSetting(g_App, Me)
        m_FormSetting.Add(chkAutoSendMsg)
        m_FormSetting.ReadlastValues()
        ' Applied after the stored values are read, so it can override the restored checkbox.
        TCommonOperation.gSetAotoSendMsgControl(chkAutoSendMsg)
    End Sub

    ''' <summary>A new exchange order, the current record of the form's order table (made once).</summary>
    Private Function SafeCreateOrderHeaderRecord() As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
        ' The table is made once with the member-exchange order type; every call adds a new
        ' record, makes it current and stamps the shop ID.
        If m_SalesOrderHeaderTbl Is Nothing Then m_SalesOrderHeaderTbl = New CSalesOrderHeaderTbl(g_App, Enums.lbeSalesOrderType.eMemberExchange)
        m_SalesOrderHeaderRecord = CType(m_SalesOrderHeaderTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsAdded), CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
        m_SalesOrderHeaderTbl.CurRecord = m_SalesOrderHeaderRecord
        m_SalesOrderHeaderRecord.ShopID = g_App.OpShopID
        Return m_SalesOrderHeaderRecord
    End Function

End Class
