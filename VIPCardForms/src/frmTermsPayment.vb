Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Formulas
Imports VIPCardLibrary.Sales.Order

''' <summary>
''' 结算: the amount due split over the member's stored value, bank card, other and voucher; cash
''' pays the rest and only cash gives change. Stored value pays only orders that do not top it up.
''' </summary>
Public Class frmTermsPayment
    Inherits System.Windows.Forms.Form

    Private m_TermsPaymentArgs As CTermsPaymentArgs
    Private WithEvents txtStoredVal As New TextBox
    Private WithEvents txtBankCard As New TextBox
    Private WithEvents txtOther As New TextBox
    Private WithEvents txtReplaceMoney As New TextBox
    Private WithEvents txtCash As New TextBox
    Private lblRemainMoney As New Label
    Private WithEvents btnOK As New Button
    Private WithEvents btnCancel As New Button

    Public Sub New(ByVal eTermsPaymentArgs As CTermsPaymentArgs)
        m_TermsPaymentArgs = eTermsPaymentArgs
        Me.Text = "结算"
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(320, 300)
        Dim nTop As Integer = 12
        pAddLine("应付金额：", New Label With {.Text = CFormat.FormatMoney(OrderAmount())}, nTop)
        pAddLine("储值余额：", New Label With {.Text = CFormat.FormatMoney(MemberStoredValue())}, nTop)
        pAddLine("储值支付：", txtStoredVal, nTop)
        pAddLine("银行卡：", txtBankCard, nTop)
        pAddLine("其它：", txtOther, nTop)
        pAddLine("代金券：", txtReplaceMoney, nTop)
        pAddLine("现金：", txtCash, nTop)
        pAddLine("找零：", lblRemainMoney, nTop)
        btnOK.Text = "确定"
        btnOK.SetBounds(152, nTop + 6, 75, 26)
        btnCancel.Text = "取消"
        btnCancel.SetBounds(233, nTop + 6, 75, 26)
        Me.Controls.AddRange(New Control() {btnOK, btnCancel})
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
        txtStoredVal.Enabled = CanPayByStoredValue()

        ' The stored value pays what it covers, cash the rest.
        Dim nStoredVal As Double = 0
        If CanPayByStoredValue() Then nStoredVal = Math.Min(MemberStoredValue(), OrderAmount())
        If nStoredVal < 0 Then nStoredVal = 0
        txtStoredVal.Text = CFormat.FormatNumber2(nStoredVal)
        txtBankCard.Text = CFormat.FormatNumber2(0)
        txtOther.Text = CFormat.FormatNumber2(0)
        txtReplaceMoney.Text = CFormat.FormatNumber2(0)
        txtCash.Text = CFormat.FormatNumber2(OrderAmount() - nStoredVal)
        pCalcRemain()
    End Sub

    Private Sub pAddLine(ByVal sLabel As String, ByVal oControl As Control, ByRef nTop As Integer)
        Dim lbl As New Label
        lbl.Text = sLabel
        lbl.SetBounds(12, nTop + 3, 90, 20)
        oControl.SetBounds(108, nTop, 200, 22)
        Me.Controls.AddRange(New Control() {lbl, oControl})
        nTop += 30
    End Sub

    Private Function OrderAmount() As Double
        Return Math.Round(m_TermsPaymentArgs.OrderHeaderRecord.TotalAmountDiscount, 2)
    End Function

    Private Function MemberStoredValue() As Double
        If m_TermsPaymentArgs.MemberRecord Is Nothing OrElse m_TermsPaymentArgs.MemberRecord.IsFIT Then Return 0
        Return m_TermsPaymentArgs.MemberRecord.MemberDataRecord.StoredValueAmount
    End Function

    ''' <summary>A card member's order that does not itself top up the stored value.</summary>
    Private Function CanPayByStoredValue() As Boolean
        If m_TermsPaymentArgs.MemberRecord Is Nothing OrElse m_TermsPaymentArgs.MemberRecord.IsFIT Then Return False
        Dim f As COrderHeaderFormulaBase = m_TermsPaymentArgs.OrdHeaderFormula
        Return Not (TypeOf f Is CStoreHeaderFormulaBase OrElse TypeOf f Is CSaleCardHeaderFormula)
    End Function

    Private Function NonCashPay() As Double
        Return TxtToNum(txtStoredVal.Text) + TxtToNum(txtBankCard.Text) + TxtToNum(txtOther.Text) + TxtToNum(txtReplaceMoney.Text)
    End Function

    ''' <summary>Change is what is tendered beyond the amount due (negative while short).</summary>
    Private Sub pCalcRemain()
        Dim nRemainMoney As Double = NonCashPay() + TxtToNum(txtCash.Text) - OrderAmount()
        m_TermsPaymentArgs.OrderHeaderRecord.TmpMemberRemainMoney = nRemainMoney
        lblRemainMoney.Text = CFormat.FormatMoney(nRemainMoney)
    End Sub

    Private Sub txtPay_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStoredVal.TextChanged, txtBankCard.TextChanged, txtOther.TextChanged, txtReplaceMoney.TextChanged, txtCash.TextChanged
        pCalcRemain()
    End Sub

    Private Function OnCheckValid() As Boolean
        For Each t As TextBox In New TextBox() {txtStoredVal, txtBankCard, txtOther, txtReplaceMoney, txtCash}
            If TxtToNum(t.Text) < 0 Then
                MsgBox("支付金额不能为负数！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                t.Select()
                Return False
            End If
        Next
        If TxtToNum(txtStoredVal.Text) > MemberStoredValue() + 0.001 Then
            MsgBox("储值余额不足！(余额:" & CFormat.FormatMoney(MemberStoredValue()) & ")", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            txtStoredVal.Select()
            Return False
        End If
        If NonCashPay() > OrderAmount() + 0.001 Then
            MsgBox("非现金支付不能超过应付金额！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Return False
        End If
        If NonCashPay() + TxtToNum(txtCash.Text) < OrderAmount() - 0.001 Then
            MsgBox("实付金额不足!", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            txtCash.Select()
            Return False
        End If
        Return True
    End Function

    ''' <summary>Paying by stored value asks for the member's password when the parameters say so.</summary>
    Private Function OnValidPwd() As Boolean
        If TxtToNum(txtStoredVal.Text) <= 0 OrElse g_App.CoreParameter.PasswordParams.储值消费是否需要密码 <> lbeYesNo.Yes Then Return True
        Dim frm As Form
        If g_App.CoreParameter.PasswordParams.密码输入模式 = lbePwdMode.VerifyPwdExFrm OrElse g_App.CoreParameter.PasswordParams.密码输入模式 = lbePwdMode.分级验证 Then
            frm = New frmMemberVerifyPwdEx(m_TermsPaymentArgs.MemberRecord)
        Else
            frm = New frmMemberVerifyPwd(m_TermsPaymentArgs.MemberRecord)
        End If
        Return frm.ShowDialog() = Windows.Forms.DialogResult.OK
    End Function

    ''' <summary>
    ''' The payments as booked: cash only the part of the amount due the other means leave (the
    ''' change goes back); the stored value paid comes off the member's balance.
    ''' </summary>
    Public Sub CreatePaymentRecords(ByVal oMemberIncreaseData As CIncreaseData)
        Dim nAmount As Double = m_TermsPaymentArgs.OrderHeaderRecord.TotalAmountDiscount
        With m_TermsPaymentArgs.OrderHeaderRecord
            .ClearPayments()
            oMemberIncreaseData.ConsumedAmount = nAmount
            Select Case .OrderType
                Case lbeSalesOrderType.Consume, lbeSalesOrderType.SaleCard
                    oMemberIncreaseData.ConsumedCount = 1
                Case Else
                    oMemberIncreaseData.ConsumedCount = 0
            End Select
            .Payment_StoredVal = TxtToNum(txtStoredVal.Text)
            .Payment_BankCard = TxtToNum(txtBankCard.Text)
            .Payment_Other = TxtToNum(txtOther.Text)
            .Payment_ReplaceMoney = TxtToNum(txtReplaceMoney.Text)
            .Payment_Cash = Math.Round(nAmount - NonCashPay(), 2)
            oMemberIncreaseData.StoredValueAmount = -.Payment_StoredVal
        End With
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Not OnCheckValid() Then Exit Sub
        If Not OnValidPwd() Then Exit Sub
        Try
            With m_TermsPaymentArgs.OrdHeaderFormula
                .Shipping()
                .CloseOrder()
            End With
            Dim oIncreaseData As CIncreaseData = m_TermsPaymentArgs.OrdHeaderFormula.GenMemberIncreaseData
            oIncreaseData.SalesOrderType = m_TermsPaymentArgs.OrderHeaderRecord.OrderType
            CreatePaymentRecords(oIncreaseData)

            Dim oMemberRecord As CMemberTbl.CMemberRecord = m_TermsPaymentArgs.OrdHeaderFormula.MemberRecord
            Dim oMemberCardRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = Nothing
            Dim oMemberProductInvTbl As CMemberProductInventoryTbl = Nothing
            Dim bSaleCard As Boolean = TypeOf m_TermsPaymentArgs.OrdHeaderFormula Is CSaleCardHeaderFormula
            If bSaleCard Then oMemberProductInvTbl = pGetMemberProductInvTbl(oMemberRecord, oMemberCardRecord)
            g_App.DB.BeginTransaction()
            If bSaleCard Then
                ' A card sold: the new member, its starting counts and their order go in first.
                oMemberRecord.SubmitExtend(False)
                If oMemberRecord.Table.HasExpandTable Then oMemberRecord.MemberExpandRecord.SubmitExtend(False)
                oMemberRecord.MemberDataRecord.SaveZeroData()
                m_TermsPaymentArgs.OrderHeaderRecord.MemberID = oMemberRecord.MemberID
                If oMemberProductInvTbl IsNot Nothing Then oMemberProductInvTbl.SaveAllRecords()
                If oMemberCardRecord IsNot Nothing AndAlso oMemberCardRecord.SubmitExtend(False) Then
                    oMemberCardRecord.OrderDetailTbl.SaveAllRecords()
                End If
            End If
            m_TermsPaymentArgs.OrdHeaderFormula.AddRecordsToBatchSubmit()
            m_TermsPaymentArgs.OrdHeaderFormula.CheckOutOrder(oIncreaseData.StoredValueAmount)
            If g_App.DB.HasError Then
                g_App.DB.RollbackTransaction()
                g_App.DB.DisplayErrorMsgIfExist()
            Else
                g_App.DB.CommitTransaction()
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            If g_App.DB.isTransacting Then g_App.DB.RollbackTransaction()
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
