' A modal dialog that settles the order described by the CTermsPaymentArgs given to the
' constructor. On load it selects the single-amount option, pre-fills that amount with the order's
' discounted total and sends the amount due to the customer display. Each edit in either panel
' recomputes the remaining money (amount paid minus total) into the order record's
' TmpMemberRemainMoney and a label. OK runs the amount check and the optional password check, then
' ships and closes the order, builds the payment records and member increase data, and saves them
' in one database transaction that rolls back on any error. Cancel closes with
' DialogResult.Cancel.
Imports VIPCardHardwareLib.lbnDevices
Imports VIPCardHardwareLib.lbnDevices.Display
Imports VIPCardHardwareLib.lbnDevices.EPos.Contracts
Imports VIPCardLibrary
Imports VIPCardLibrary.Master
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Formulas
Imports VIPCardLibrary.Sales.Order
Imports VIPCardLibrary.Ext

Public Class frmTermsPaymentSimple
    Const C_FuncKey As String = "opPhoneValidCode"
    ''' <summary>
    ''' Index of the selected payment option. It starts at 1 and is changed only by pSetControls.
    ''' </summary>
    Private m_RdbIndex As Integer = 1

    ''' <summary>
    ''' Set once in the constructor and read by every handler for the order header, the order
    ''' formula and the member record.
    ''' </summary>
    Private m_TermsPaymentArgs As CTermsPaymentArgs

    ''' <summary>
    ''' Two panels share one location, so only one shows at a time: indexes 2 to 4 show the
    ''' single-amount panel and 5 the split-payment panel, each focusing its first entry box. Index
    ''' 1 matches no case, so the panels stay as they are and only the index is recorded.
    ''' </summary>
    Private Sub pSetControls(ByVal nRdbIndex As Integer)
        Select Case nRdbIndex
            Case 2, 3, 4
                PanelMid.Visible = True
                PanelLast.Visible = False
                Me.txtMoneyPay2_4.Select()
            Case 5
                PanelMid.Visible = False
                PanelLast.Visible = True
                Me.txtMoneyPay.Select()
        End Select
        m_RdbIndex = nRdbIndex
    End Sub


    Private Sub frmTermsPaymentSimple_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Stacking PanelMid on PanelLast lets pSetControls swap them by visibility alone.
        PanelMid.Location = PanelLast.Location
        Dim nLastWidth As Integer = Me.Width
        ' Shrinks the form to the group box plus equal margins and shifts it by half the removed
        ' width so it stays centred. Example: width 800 with the box spanning 10 to 500 gives
        ' width 520, so Left moves right by 140.
        Me.Width = GroupBox1.Right + GroupBox1.Left * 2
        Me.Left += (nLastWidth - Me.Width) / 2
        Dim bIsMain As Boolean = False
        If TypeOf (m_TermsPaymentArgs.OrdHeaderFormula) Is CRuleStoreHeaderFormula Then
            bIsMain = True
        ElseIf TypeOf (m_TermsPaymentArgs.OrdHeaderFormula) Is CQuickStoreHeaderFormula Then
            bIsMain = True
        ElseIf TypeOf (m_TermsPaymentArgs.OrdHeaderFormula) Is CSaleCardHeaderFormula Then
            bIsMain = True
        End If
        If True Then
            ' Setting Checked also raises RadioButton2_CheckedChanged, which calls pSetControls(2)
            ' again.
            pSetControls(2)
            RadioButton2.Checked = True
        Else
            pSetControls(1)
        End If
        With m_TermsPaymentArgs
            lblActualAmount.Text = CFormat.FormatMoney(.OrderHeaderRecord.TotalAmountDiscount)
            ' Pre-filling the exact total makes the remaining money start at 0.
            txtMoneyPay2_4.Text = CFormat.FormatNumber2(.OrderHeaderRecord.TotalAmountDiscount)
            Me.pCalcMidPay()

            ' With all three split fields at 0, pCalcUnionPay shows the full total as negative,
            ' for example -120.00 for a total of 120.
            txtMoneyPay.Text = CFormat.FormatNumber2(0)
            txtPayment_Other.Text = CFormat.FormatNumber2(0)
            txtRepaceTicketPay.Text = CFormat.FormatNumber2(0)
            pCalcUnionPay()


        End With
        ' pCalcUnionPay ran last and left the negative total here. Resetting it to 0 matches the
        ' pre-filled single-amount panel.
        m_TermsPaymentArgs.OrderHeaderRecord.TmpMemberRemainMoney = 0
        Dim nActualPayAmount As Double = m_TermsPaymentArgs.OrdHeaderFormula.SalesOrderHeaderRecord.TotalAmountDiscount
        TCommonOperation.gCustomerDisplay(CustomerDispiayType.Recive, nActualPayAmount)
    End Sub

    Private Sub pCalcMidPay()
        ' Entered amount minus total, in Single precision. Example: 100 entered against 87.50
        ' gives 12.50 change, and a shortfall gives a negative value.
        Dim nRemainMoney As Single = TxtToNum(txtMoneyPay2_4.Text) - m_TermsPaymentArgs.OrderHeaderRecord.TotalAmountDiscount
        m_TermsPaymentArgs.OrderHeaderRecord.TmpMemberRemainMoney = nRemainMoney
        lblRemainMoney2_4.Text = CFormat.FormatMoney(nRemainMoney)
    End Sub

    Private Sub pCalcUnionPay()
        ' Sum of cash, other payment and voucher entries, each read through TxtToNum.
        Dim nTotalPay As Single = TxtToNum(txtMoneyPay.Text) + TxtToNum(txtPayment_Other.Text) + TxtToNum(txtRepaceTicketPay.Text)
        Dim nRemainMoney As Single = nTotalPay - m_TermsPaymentArgs.OrderHeaderRecord.TotalAmountDiscount
        m_TermsPaymentArgs.OrderHeaderRecord.TmpMemberRemainMoney = nRemainMoney
        lblRemainMoney5.Text = CFormat.FormatMoney(nRemainMoney)
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        pSetControls(1)
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        pSetControls(2)
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        pSetControls(3)
    End Sub

    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        pSetControls(4)
    End Sub

    Private Sub RadioButton5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton5.CheckedChanged
        pSetControls(5)
    End Sub

    Private Function OnCheckValid() As Boolean
        Dim nMemberMoney As Double = m_TermsPaymentArgs.MemberRecord.MemberDataRecord.StoredValueAmount

        ' The total is rounded to two decimals so that a stored value such as 87.4999 is compared
        ' as 87.50.
        Dim nAmount As Double = System.Math.Round(m_TermsPaymentArgs.OrderHeaderRecord.TotalAmountDiscount, 2)
        Dim nPayAmount As Double
        nPayAmount = 0
        ' Only options 5 and 2 are checked. Any other selection passes. Paying more than the total
        ' is accepted, and the difference is the change.
        If Me.RadioButton5.Checked Then
            'radioButton5

            nPayAmount = 0
            nPayAmount += TxtToNum(txtMoneyPay.Text)
            nPayAmount += TxtToNum(txtPayment_Other.Text)
            nPayAmount += TxtToNum(txtRepaceTicketPay.Text)
            If nPayAmount < nAmount Then
                MsgBox("实付金额不足!", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                Return False
            End If
        ElseIf Me.RadioButton2.Checked Then
            'radioButton2
            nPayAmount = TxtToNum(txtMoneyPay2_4.Text)
            If nPayAmount < nAmount Then
                MsgBox("支付金额(" & nPayAmount & ") 不足！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                Return False
            End If

        End If
        Return True
    End Function

    Private Function OnValidPwd() As Boolean
        ' FIT members never get a password prompt.
        If m_TermsPaymentArgs.MemberRecord.IsFIT Then Return True

        Dim bUseStoredVal As Boolean = False
        If Me.RadioButton5.Checked Then
            Dim nStoredVal As Double = 0
            If nStoredVal > 0 Then
                bUseStoredVal = True
            End If
        End If
        ' The prompt is shown only when bUseStoredVal is set and the core parameters require a
        ' password for stored-value spending.
        If Not (bUseStoredVal AndAlso g_App.CoreParameter.PasswordParams.储值消费是否需要密码 = lbeYesNo.Yes) Then Return True
        ' The configured mode picks which verify dialog to show, and that dialog must return OK.
        ' Any other mode passes without a prompt.
        Select Case g_App.CoreParameter.PasswordParams.密码输入模式
            Case lbePwdMode.SecurityVerifyPwdFrm
                Dim fMemberVerifyPwd As New VIPCardForms.frmMemberVerifyPwd(m_TermsPaymentArgs.MemberRecord)
                If fMemberVerifyPwd.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Return True
                Else
                    Return False
                End If

            Case lbePwdMode.VerifyPwdExFrm
                Dim fMemberVerifyPwdEx As New VIPCardForms.frmMemberVerifyPwdEx(m_TermsPaymentArgs.MemberRecord)
                If fMemberVerifyPwdEx.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Return True
                Else
                    Return False
                End If

            Case Else
                Return True
        End Select

    End Function
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Not OnCheckValid() Then
            Exit Sub
        End If
        If Not OnValidPwd() Then Exit Sub

        Try
            ' Shipping and CloseOrder run before the transaction begins, so an exception from them
            ' reaches the Catch with no transaction open.
            m_TermsPaymentArgs.OrdHeaderFormula.Shipping()
            m_TermsPaymentArgs.OrdHeaderFormula.CloseOrder()

            ' The formula creates the increase data, and CreatePaymentRecords then fills in the
            ' consumed amount and count, the stored-value change and the order's payment fields.
            Dim MemberIncreaseData As CIncreaseData = m_TermsPaymentArgs.OrdHeaderFormula.GenMemberIncreaseData

            MemberIncreaseData.SalesOrderType = m_TermsPaymentArgs.OrderHeaderRecord.OrderType
            CreatePaymentRecords(MemberIncreaseData)

            Dim oMemberRecord As CMemberTbl.CMemberRecord = m_TermsPaymentArgs.OrdHeaderFormula.MemberRecord

            Dim oMemberCardRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = Nothing
            Dim oMemberProductInvRec As CMemberProductInventoryTbl = Nothing
            ' For card sales, the inventory table is obtained before the transaction starts.
            ' Either object may stay Nothing, and the saves below check for that.
            If TypeOf m_TermsPaymentArgs.OrdHeaderFormula Is CSaleCardHeaderFormula Then
                oMemberProductInvRec = pGetMemberProductInvTbl(oMemberRecord, oMemberCardRecord)
            End If
            ' One transaction covers the member save, the inventory and card order saves, the
            ' batch submit and the checkout, so they commit or roll back together.
            g_App.DB.BeginTransaction()
            If TypeOf m_TermsPaymentArgs.OrdHeaderFormula Is CSaleCardHeaderFormula Then
                Me.SaveMemberInfoOnly(oMemberRecord)
                ' The order takes its MemberID from the member record after that record is
                ' submitted.
                m_TermsPaymentArgs.OrderHeaderRecord.MemberID = oMemberRecord.MemberID
                If Not oMemberProductInvRec Is Nothing Then
                    oMemberProductInvRec.SaveAllRecords()
                End If
                If Not oMemberCardRecord Is Nothing Then
                    oMemberCardRecord.SubmitExtend(False)
                    oMemberCardRecord.OrderDetailTbl.SaveAllRecords()
                End If
            End If

            m_TermsPaymentArgs.OrdHeaderFormula.AddRecordsToBatchSubmit()
            With m_TermsPaymentArgs.OrdHeaderFormula
                ' The stored-value change worked out in CreatePaymentRecords is passed to the
                ' checkout.
                .CheckOutOrder(MemberIncreaseData.StoredValueAmount)
            End With
            ' Errors are collected on the database object rather than thrown, so they are checked
            ' once here. A failure rolls back and shows the message, and the form stays open.
            If g_App.DB.HasError Then
                g_App.DB.RollbackTransaction()
                g_App.DB.DisplayErrorMsgIfExist()
            Else
                g_App.DB.CommitTransaction()

                MsgBox("消费成功")
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If

        Catch ex As Exception
            ' An exception can arrive before BeginTransaction, so rollback happens only while a
            ' transaction is open.
            If g_App.DB.isTransacting Then
                g_App.DB.RollbackTransaction()
            End If
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        End Try

    End Sub

    ''' <summary>
    ''' Submits the member record, its expansion record only when the table has one, and then its
    ''' data record, all inside the caller's transaction.
    ''' </summary>
    Private Sub SaveMemberInfoOnly(ByVal oMemberRecord As CMemberTbl.CMemberRecord)
        oMemberRecord.SubmitExtend(False)
        If oMemberRecord.Table.HasExpandTable Then
            oMemberRecord.MemberExpandRecord.SubmitExtend(False)
        End If
        oMemberRecord.MemberDataRecord.SubmitExtend(False)
    End Sub

    Public Sub CreatePaymentRecords(ByVal oMemberIncreaseData As CIncreaseData)
        Dim nAmount As Double = m_TermsPaymentArgs.OrderHeaderRecord.TotalAmountDiscount
        With m_TermsPaymentArgs.OrderHeaderRecord
            ' Clearing payments first means a second OK press after a failed save does not add to
            ' amounts recorded earlier.
            .ClearPayments()
            oMemberIncreaseData.ConsumedAmount = nAmount
            ' Consume and SaleCard orders count as one consumption, and every other type, such as
            ' ChargePoint, counts as zero.
            Select Case m_TermsPaymentArgs.OrderHeaderRecord.OrderType
                Case lbeSalesOrderType.Consume
                    oMemberIncreaseData.ConsumedCount = 1
                Case lbeSalesOrderType.SaleCard
                    oMemberIncreaseData.ConsumedCount = 1
                Case Else
                    oMemberIncreaseData.ConsumedCount = 0
            End Select
            oMemberIncreaseData.StoredValueAmount = 0

            ' The single-amount option records the order total as cash, not the entered amount, so
            ' change given is not stored.
            If RadioButton2.Checked Then
                .Payment_Cash = nAmount
            ElseIf RadioButton5.Checked Then
                'radioButton5
                .Payment_StoredVal = 0
                ' Negated so that the increase data carries any stored-value payment as a
                ' decrease.
                oMemberIncreaseData.StoredValueAmount = -.Payment_StoredVal
                ' In the split option, only positive entries are written to their payment fields.
                If TxtToNum(txtMoneyPay.Text) > 0 Then
                    .Payment_Cash = TxtToNum(txtMoneyPay.Text)
                End If
                If TxtToNum(txtPayment_Other.Text) > 0 Then
                    .Payment_Other = TxtToNum(txtPayment_Other.Text)
                End If
                If TxtToNum(txtRepaceTicketPay.Text) > 0 Then
                    .Payment_ReplaceMoney = TxtToNum(txtRepaceTicketPay.Text)
                End If
            End If
        End With
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The args are stored before InitializeComponent so they are ready for Load. ChargePoint
    ''' orders get their own window title.
    ''' </summary>
    Public Sub New(ByVal eTermsPaymentArgs As CTermsPaymentArgs)

        m_TermsPaymentArgs = eTermsPaymentArgs

        ' 此调用是设计器所必需的。
        InitializeComponent()

        Select Case eTermsPaymentArgs.OrderHeaderRecord.OrderType
            Case lbeSalesOrderType.ChargePoint
                Me.Text = "充次结算"
        End Select
        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub
 
    Private Sub txtCard_Remain_AmountPay_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        pCalcUnionPay()
    End Sub

    ''' <summary>
    ''' Every edit to a split field recomputes the remaining money straight away.
    ''' </summary>
    Private Sub txtMoneyPay_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMoneyPay.TextChanged
        pCalcUnionPay()
    End Sub

    Private Sub txtCreditCardPay_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPayment_Other.TextChanged
        pCalcUnionPay()
    End Sub

    Private Sub txtRepaceTicketPay_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRepaceTicketPay.TextChanged
        pCalcUnionPay()
    End Sub

    Private Sub txtMoneyPay2_4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMoneyPay2_4.TextChanged
        ' After the recompute, the change (or a negative shortfall) is sent to the customer
        ' display on every keystroke.
        pCalcMidPay()
        Dim nReMainMoney As Double = m_TermsPaymentArgs.OrderHeaderRecord.TmpMemberRemainMoney
        TCommonOperation.gCustomerDisplay(CustomerDispiayType.Change, nReMainMoney)
    End Sub

End Class
