' Moves stored value and points from one member card, given to the constructor, to a second card
' picked in a lookup dialog. The constructor shows the source card's balances, and btnGetCard
' fills m_TranMemberRecord with the target card. OK_Button_Click then checks the amounts and
' builds two member-exchange orders: a negative one for the source and a positive one for the
' target. It submits both in one database transaction, each with a history row and a balance
' update. Only after a commit does it send member messages, refresh both balances and close with
' OK.
Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports lbDataAccessHelper.lbnDataAccess

Namespace NSales.NMember
Public Class frmMemberTranMoney

    ''' <summary>
    ''' Message key sent for the outgoing (source) order; C_FuncKeyIn is sent for the incoming
    ''' (target) order.
    ''' </summary>
    Public Const C_FuncKey As String = "mbiTranAccount"
    Public Const C_FuncKeyIn As String = "mbiTranAccountIn"

    Private Sub pSendMemberMsg(ByVal sKey As String, ByVal oSalesHeaderRecord As VIPCardLibrary.Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
        Dim oMsgSender As VIPCardLibrary.Sys.Msg.CMsgSender = New VIPCardLibrary.Sys.Msg.CMsgSender(g_App)
        Call oMsgSender.SendMemberConsumeMsg(sKey, oSalesHeaderRecord.MemberID, oSalesHeaderRecord)
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private m_Memberrecord As CMemberTbl.CMemberRecord = Nothing
    Private m_FormCommonOp As TFormCommonOp = New TFormCommonOp(g_App, Me)
    ''' <summary>
    ''' OK_Button_Click is attached here with AddHandler rather than a Handles clause.
    ''' </summary>
    Public Sub New(ByVal oMemberrecord As CMemberTbl.CMemberRecord)
        m_Memberrecord = oMemberrecord
        Me.InitializeComponent()
        Me.Text = "会员转帐" & " ：[" & m_Memberrecord.CardNo & "]" & m_Memberrecord.MemberName
        ' Loading the source member's detail and reading its balances for display happen between
        ' BeginUpdating and EndUpdating on the member table.
        Me.m_Memberrecord.Table.BeginUpdating()
        m_Memberrecord.MemberDataRecord.GetDetail()
        Me.txtStoredValue.NoteText = "可转储值:" & CFormat.FormatMoney(m_Memberrecord.MemberDataRecord.StoredValueAmount)
        Me.txtStoredScore.NoteText = "可转积分:" & CStr(m_Memberrecord.MemberDataRecord.StoredScoreQty)
        Me.txtOldCardNo.EditorValue = GetMemberInfo(m_Memberrecord)

        Me.m_Memberrecord.Table.EndUpdating()

        AddHandler OK_Button.Click, AddressOf OK_Button_Click
    End Sub

    Private Function GetMemberInfo(ByVal oMemberRecord As CMemberTbl.CMemberRecord) As String
        Return oMemberRecord.CardNo & " (" & oMemberRecord.MemberName & ")"
    End Function

    Private m_MemberTbl As CMemberTbl
    Private m_TranMemberRecord As CMemberTbl.CMemberRecord = Nothing
    ''' <summary>
    ''' If the dialog is cancelled, nothing changes, and any target card read earlier stays
    ''' selected.
    ''' </summary>
    Private Sub btnGetCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetCard.Click
        If pGetCard() Then
            Me.txtTranCardNo.EditorValue = GetMemberInfo(Me.m_TranMemberRecord)
            Me.m_TranMemberRecord.MemberDataRecord.GetDetail()
            Me.txtTranCardInfo.EditorValue = "储值:" & CFormat.FormatMoney(Me.m_TranMemberRecord.MemberDataRecord.StoredValueAmount) & ",积分:" & CStr(Me.m_TranMemberRecord.MemberDataRecord.StoredScoreQty)
        End If
    End Sub
    ''' <summary>
    ''' Re-reads both members' details after the commit, so the labels show the balances now in the
    ''' database.
    ''' </summary>
    Private Sub RefreshAfterSuccess()
        m_Memberrecord.MemberDataRecord.GetDetail()
        Me.txtStoredValue.NoteText = "可转储值:" & CFormat.FormatMoney(m_Memberrecord.MemberDataRecord.StoredValueAmount)
        Me.txtStoredScore.NoteText = "可转积分:" & CStr(m_Memberrecord.MemberDataRecord.StoredScoreQty)
        Me.m_TranMemberRecord.MemberDataRecord.GetDetail()
        Me.txtTranCardInfo.EditorValue = "储值:" & CFormat.FormatMoney(Me.m_TranMemberRecord.MemberDataRecord.StoredValueAmount) & ",积分:" & CStr(Me.m_TranMemberRecord.MemberDataRecord.StoredScoreQty)
        Me.txtStoredValue.Enabled = False
        Me.txtStoredScore.Enabled = False
    End Sub
    Private Function pGetCard() As Boolean
        ' The Using block disposes the lookup dialog on every path, including both Return
        ' statements.
        Using oGetForm As New frmGetMemberRecord()
        With oGetForm
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The member table is created on the first pick and reused for later picks; each
                ' pick replaces m_TranMemberRecord with a new record.
                If m_MemberTbl Is Nothing Then
                    m_MemberTbl = New CMemberTbl(g_App, True, False)
                End If
                ' Only MemberID is set from the dialog's record. GetDetail then loads the rest, so
                ' the target's data comes from this table and not from the dialog's copy.
                Me.m_TranMemberRecord = CType(m_MemberTbl.NewRecord(lbeRecordState.rsModified), CMemberTbl.CMemberRecord)
                Me.m_TranMemberRecord.MemberID = .MemberRecord.MemberID
                Me.m_MemberTbl.CurRecord = m_TranMemberRecord
                Me.m_TranMemberRecord.GetDetail()
                Return True
            Else
                Return False
            End If
        End With
        End Using
    End Function

    Private Sub txtStoredValue_EditorValidating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtStoredValue.EditorValidating
        ' Compares against the balance loaded when the form opened. Setting e.Cancel keeps focus
        ' in the editor; for example, with 100 available, 120 is rejected and 100 is accepted.
        ' Only the upper bound is checked here.
        If (Me.txtStoredValue.EditorNumericValue > Me.m_Memberrecord.MemberDataRecord.StoredValueAmount) Then
            e.Cancel = True
            MsgBox("转出金额>转出会员卡储值金额！", MsgBoxStyle.Critical)
            Exit Sub
        Else

        End If
    End Sub

    Private Sub txtStoredScore_EditorValidating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtStoredScore.EditorValidating
        ' Same rule for points: the entry may not exceed the cached StoredScoreQty.
        If (Me.txtStoredScore.EditorNumericValue > Me.m_Memberrecord.MemberDataRecord.StoredScoreQty) Then
            e.Cancel = True
            MsgBox("转出积分>转出会员卡积分数量！", MsgBoxStyle.Critical)
            Exit Sub
        Else

        End If
    End Sub

    Private Sub txtStoredValue_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStoredValue.Load

    End Sub

    Private Sub txtStoredScore_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStoredScore.Load

    End Sub

    Private m_FormSetting As TFormSetting

    ''' <summary>
    ''' Relies on frmMemberTranMoney_Load having created m_FormSetting; it saves the auto-send
    ''' checkbox state for the next opening.
    ''' </summary>
    Private Sub frmMemberTranMoney_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.m_FormSetting.StoreLastValues()
    End Sub
    Private Sub frmMemberTranMoney_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Me.m_FormSetting = New TFormSetting(g_App, Me)
        Me.m_FormSetting.Add(Me.chkAutoSendMsg)
        Me.m_FormSetting.ReadlastValues()

        ' Runs after ReadlastValues, so any state it gives the checkbox is not overwritten by the
        ' restored value.
        TCommonOperation.gSetAotoSendMsgControl(Me.chkAutoSendMsg)
    End Sub

    ''' <summary>
    ''' Books the transfer as two exchange orders in one transaction: one takes the stored value and
    ''' points off this member, the other puts them on the member read, each with its history row.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Rejects a missing target card and a transfer to the same MemberID.
        If m_TranMemberRecord Is Nothing OrElse m_TranMemberRecord.MemberID = m_Memberrecord.MemberID Then
            MsgBox("请先读取转入会员卡(不能是本卡)！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Exit Sub
        End If
        ' Math.Abs fixes the direction of the transfer: entering -50 moves 50 out of this card,
        ' just like entering 50.
        Dim dValue As Double = Math.Abs(txtStoredValue.EditorNumericValue)
        Dim dScore As Double = Math.Abs(txtStoredScore.EditorNumericValue)
        If dValue = 0 AndAlso dScore = 0 Then
            MsgBox("请输入转出储值或积分！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Exit Sub
        End If
        ' Reloads the source balance before checking, so the limit uses current figures rather
        ' than those read when the form opened.
        m_Memberrecord.MemberDataRecord.GetDetail()
        If dValue > m_Memberrecord.MemberDataRecord.StoredValueAmount OrElse dScore > m_Memberrecord.MemberDataRecord.StoredScoreQty Then
            MsgBox("转出储值或积分超过本卡余额！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Exit Sub
        End If
        ' Both orders are built before the transaction starts. Each note names the other card, for
        ' example "转出至" followed by the target's card number and name.
        Dim oOutRecord As VIPCardLibrary.Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = pNewTranOrder(m_Memberrecord, -dValue, -dScore, "转出至" & GetMemberInfo(m_TranMemberRecord))
        Dim oInRecord As VIPCardLibrary.Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = pNewTranOrder(m_TranMemberRecord, dValue, dScore, "转入自" & GetMemberInfo(m_Memberrecord))
        Try
            g_App.DB.BeginTransaction()
            pSubmitTranOrder(m_Memberrecord, oOutRecord)
            pSubmitTranOrder(m_TranMemberRecord, oInRecord)
            ' Errors from either submit are collected by the database object and checked once.
            ' Both orders and both balance updates are then committed together or rolled back
            ' together.
            If g_App.DB.HasError Then
                g_App.DB.RollbackTransaction()
                g_App.DB.DisplayErrorMsgIfExist()
                Exit Sub
            End If
            g_App.DB.CommitTransaction()
        Catch ex As Exception
            ' An exception may occur before BeginTransaction has taken effect, so the rollback is
            ' attempted only while a transaction is open.
            If g_App.DB.isTransacting Then g_App.DB.RollbackTransaction()
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Exit Sub
        End Try
        ' Messages go out only after a successful commit and only when both the checkbox and the
        ' message supplier allow them.
        If chkAutoSendMsg.Checked AndAlso g_App.MsgSupplier.MsgEnabled Then
            pSendMemberMsg(C_FuncKey, oOutRecord)
            pSendMemberMsg(C_FuncKeyIn, oInRecord)
        End If
        RefreshAfterSuccess()
        MsgBox("转帐成功！", MsgBoxStyle.Information, g_App.MsgBoxTitle)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' The sign of dValue and dScore is chosen by the caller: negative for the source, positive for
    ''' the target.
    ''' </summary>
    Private Function pNewTranOrder(ByVal oMemberRecord As CMemberTbl.CMemberRecord, ByVal dValue As Double, ByVal dScore As Double, ByVal sNote As String) As VIPCardLibrary.Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
        Dim oRecord As VIPCardLibrary.Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = gNewOrderHeaderRecord(VIPCardLibrary.Enums.lbeSalesOrderType.eMemberExchange)
        With oRecord
            .MemberID = oMemberRecord.MemberID
            ' Clears payments so the exchange order carries only the stored value and score
            ' amounts.
            .ClearPayments()
            .StoredValueAmount = dValue
            .StoredScoreQty = dScore
            .OrderNote = sNote
        End With
        Return oRecord
    End Function

    ''' <summary>The order, the member's history row and the new balances (inside the caller's transaction).</summary>
    Private Sub pSubmitTranOrder(ByVal oMemberRecord As CMemberTbl.CMemberRecord, ByVal oRecord As VIPCardLibrary.Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
        oRecord.SubmitExtend(False)
        Dim oHistoryTbl As New CMemberStoredValHistoryTbl(g_App, oMemberRecord, oRecord)
        Dim oHistoryRecord As CMemberStoredValHistoryTbl.CMemberStoredValHistoryRecord = CType(oHistoryTbl.NewRecord(lbeRecordState.rsAdded), CMemberStoredValHistoryTbl.CMemberStoredValHistoryRecord)
        With oHistoryRecord
            ' The history row copies the signed amounts, so the source row records -30 and the
            ' target row records +30 for a transfer of 30.
            .ReasonID = oRecord.OrderType
            .StoredValueAmount = oRecord.StoredValueAmount
            .StoredScoreQty = oRecord.StoredScoreQty
            .Note = oRecord.OrderNote
            .SubmitExtend(False)
        End With
        With oMemberRecord.MemberDataRecord
            ' IncreaseData is cleared first so that fields from an earlier update are not applied
            ' again. The signed order amounts are then passed to OnUpdateCoreData as the change to
            ' the member's balances.
            .IncreaseData.Clear()
            .IncreaseData.SalesOrderType = oRecord.OrderType
            .IncreaseData.StoredValueAmount = oRecord.StoredValueAmount
            .IncreaseData.StoredScoreQty = oRecord.StoredScoreQty
            .OnUpdateCoreData(.IncreaseData)
        End With
    End Sub
End Class
End Namespace
