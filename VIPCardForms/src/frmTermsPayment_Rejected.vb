' Settles a rejected order, meaning a refund or return, for a member. The amount is shown as an
' absolute value, and the user picks how it goes back: all onto the stored-value card (option 1),
' or cash with any shortfall credited to the card (option 2). The constructor takes the
' CTermsPaymentArgs that every later handler reads, and shrinks the layout. Load then overlays the
' panels and picks the starting option. On OK, the password is checked and the order formula steps
' run in a fixed order. CreatePaymentRecords fills the member increase data, and CheckOutOrder
' then runs inside a database transaction.
Imports VIPCardLibrary.Sales.Order
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Formulas


Public Class frmTermsPayment_Rejected
    ''' <summary>
    ''' Holds the option number last passed to pSetControls. It starts at 1 from the constructor.
    ''' </summary>
    Private m_RdbIndex As Integer
    ''' <summary>
    ''' Set only by the constructor. Load, btnOK_Click, OnValidPwd and CreatePaymentRecords all
    ''' dereference it, so it must not be Nothing.
    ''' </summary>
    Private m_TermsPaymentArgs As CTermsPaymentArgs

    ''' <summary>
    ''' Option 1 shows PanelFirst, options 2 to 4 show PanelMid, and 5 hides both. Any other value
    ''' leaves the panels as they are but is still stored in m_RdbIndex.
    ''' </summary>
    Private Sub pSetControls(ByVal nRdbIndex As Integer)

        Select Case nRdbIndex
            Case 1
                '储值卡
                PanelFirst.Visible = True
                PanelMid.Visible = False
            Case 2, 3, 4 ' 刷卡,积分抵现,贵宾折上折
                '刷卡
                PanelFirst.Visible = False

                PanelMid.Visible = True
            Case 5
                '银联
                PanelFirst.Visible = False

                PanelMid.Visible = False
        End Select
        m_RdbIndex = nRdbIndex
    End Sub
    Private Sub frmTermsPayment_Rejected_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
    Private Sub frmTermsPayment_Rejected_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' PanelMid is stacked on PanelFirst so they share one slot, and pSetControls keeps only
        ' one visible at a time.
        PanelMid.Location = PanelFirst.Location

        RadioButton1.Checked = True
        Dim oldWidth As Integer
        oldWidth = Width
        ' Fits the form to GroupBox1 with equal margins, then shifts it by half the width change
        ' to keep it centred. Example: width 600 shrinking to 500 moves Left right by 50.
        Me.Width = GroupBox1.Right + GroupBox1.Left
        Me.Left = Me.Left + (oldWidth - Me.Width) / 2
        Dim bIsShopNoDiscount As Boolean = False ' 中高端

        ' Either of these two header formula types marks the order as coming from a shop where
        ' option 1 is not offered.
        If TypeOf m_TermsPaymentArgs.OrdHeaderFormula Is CRuleStoreHeaderFormula Then
            bIsShopNoDiscount = True
        ElseIf TypeOf m_TermsPaymentArgs.OrdHeaderFormula Is CQuickStoreHeaderFormula Then
            bIsShopNoDiscount = True
        End If


        ' FIT members and those shops get option 1 disabled and start on option 2. Otherwise
        ' option 1 stays selected.
        If m_TermsPaymentArgs.MemberRecord.IsFIT() OrElse bIsShopNoDiscount Then

            RadioButton1.Enabled = False

            pSetControls(2)
            RadioButton2.Checked = True

        Else
            pSetControls(1)
            RadioButton1.Checked = True
        End If

        Me.Width = GroupBox1.Right + GroupBox1.Left


        With m_TermsPaymentArgs
            ' TotalAmountDiscount is shown through Math.Abs, so the labels are positive whatever
            ' sign the order carries.
            lblActualAmount.Text = CFormat.FormatMoney(Math.Abs(.OrderHeaderRecord.TotalAmountDiscount))

            '余额存入储值卡
            lblCard_Remain_Amount.Text = CFormat.FormatMoney(.MemberRecord.MemberDataRecord.StoredValueAmount)
            'D初始表单，余额为卡原余额+折扣金额
            lblRemainMoney1.Text = CFormat.FormatMoney(.MemberRecord.MemberDataRecord.StoredValueAmount + _
                                 Math.Abs(.OrderHeaderRecord.TotalAmountDiscount))
            ' Prefills the cash box with the full amount, so the remainder computed next starts at
            ' zero.
            txtMoneyPay2_4.Text = CFormat.FormatNumber2(Math.Abs(.OrderHeaderRecord.TotalAmountDiscount))
            pCalcMidPay()
            pCalcUnionPay()
        End With

    End Sub

    Private Sub pCalcMidPay()
        With m_TermsPaymentArgs
            ' Remainder is |total| minus |typed|. Example: total 100, typed 60 shows 40. Typing
            ' more than the total shows a negative remainder.
            lblRemainMoney2_4.Text = CFormat.FormatMoney( _
                Math.Abs(.OrderHeaderRecord.TotalAmountDiscount) - Math.Abs(TxtToNum(txtMoneyPay2_4.Text)))

        End With
    End Sub
    Private Sub pCalcUnionPay()

    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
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

    Private Sub RadioButton5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        pSetControls(5)
    End Sub

    ''' <summary>
    ''' The order of steps is Shipping, CloseOrder, GenMemberIncreaseData, CreatePaymentRecords,
    ''' then AddRecordsToBatchSubmit. The password is checked first, so a refused prompt changes
    ''' nothing.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Not OnValidPwd() Then
            Exit Sub
        End If

        Try
            m_TermsPaymentArgs.OrdHeaderFormula.Shipping()
            m_TermsPaymentArgs.OrdHeaderFormula.CloseOrder()


            Dim oMemberIncreaseData As CIncreaseData = m_TermsPaymentArgs.OrdHeaderFormula.GenMemberIncreaseData()

            oMemberIncreaseData.SalesOrderType = m_TermsPaymentArgs.OrderHeaderRecord.OrderType '设置销售类型

            '生成会员更新数据
            CreatePaymentRecords(oMemberIncreaseData)

            '修改库存数据
            m_TermsPaymentArgs.OrdHeaderFormula.AddRecordsToBatchSubmit()


            ' Only CheckOutOrder runs inside the transaction. It receives the stored-value amount
            ' that CreatePaymentRecords just set.
            g_App.DB.BeginTransaction()

            m_TermsPaymentArgs.OrdHeaderFormula.CheckOutOrder(oMemberIncreaseData.StoredValueAmount)

            ' Database errors are reported through HasError rather than thrown, so they are
            ' checked here and rolled back before anything is committed.
            If g_App.DB.HasError Then
                g_App.DB.RollbackTransaction()
                g_App.DB.DisplayErrorMsgIfExist()
                Exit Sub
            End If

            g_App.DB.CommitTransaction()

            ' The success message depends on whether the order type is lbeSalesOrderType.退款单.
            If m_TermsPaymentArgs.OrderHeaderRecord.OrderType = lbeSalesOrderType.退款单 Then
                MsgBox("结算成功")
            Else
                MsgBox("退货成功")
            End If


            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        Catch ex As Exception
            ' An exception can come before BeginTransaction, so a rollback is attempted only when
            ' a transaction is open.
            If g_App.DB.isTransacting() Then

                g_App.DB.RollbackTransaction()
            End If
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Returns True without prompting for FIT members, for order types other than 退款单, or when the
    ''' password parameter is not lbeYesNo.是. Otherwise the dialog for the configured mode decides,
    ''' and a mode outside the two cases also returns True.
    ''' </summary>
    Private Function OnValidPwd() As Boolean
        If m_TermsPaymentArgs.MemberRecord.IsFIT() Then Return True

        Dim bIsReject As Boolean = False
        If m_TermsPaymentArgs.OrderHeaderRecord.OrderType = lbeSalesOrderType.退款单 Then
            bIsReject = True
        End If

        If bIsReject AndAlso g_App.CoreParameter.PasswordParams.储值消费是否需要密码 = lbeYesNo.是 Then
            Select Case g_App.CoreParameter.PasswordParams.密码输入模式
                Case lbePwdMode.普通密码验证
                    Dim frm As New frmMemberVerifyPwd(m_TermsPaymentArgs.MemberRecord)
                    If frm.ShowDialog = DialogResult.OK Then
                        Return True
                    Else
                        Return False
                    End If
                Case lbePwdMode.分级验证
                    Dim frm As New frmMemberVerifyPwdEx(m_TermsPaymentArgs.MemberRecord)
                    If frm.ShowDialog = DialogResult.OK Then
                        Return True
                    Else
                        Return False
                    End If
            End Select
        End If
        Return True
    End Function

    ''' <summary>
    ''' Public so it can be called with any increase data, but it reads the radio buttons and
    ''' txtMoneyPay2_4, so the form must be loaded. ConsumedAmount keeps the signed total.
    ''' ConsumedCount is 1 for 消费单, 退货单 and 退款单, and 0 otherwise.
    ''' </summary>
    Public Sub CreatePaymentRecords(ByVal oMemberIncreaseData As CIncreaseData)

        Dim dblTotalAmount As Double = m_TermsPaymentArgs.OrderHeaderRecord.TotalAmountDiscount

        'D 应付金额

        oMemberIncreaseData.ConsumedAmount = dblTotalAmount

        Select Case m_TermsPaymentArgs.OrderHeaderRecord.OrderType
            Case lbeSalesOrderType.消费单, lbeSalesOrderType.退货单
                oMemberIncreaseData.ConsumedCount = 1
            Case lbeSalesOrderType.退款单
                oMemberIncreaseData.ConsumedCount = 1
            Case lbeSalesOrderType.充值
                oMemberIncreaseData.ConsumedCount = 0
            Case Else 'lbeSalesOrderType.期货预付, lbeSalesOrderType.期货提货, lbeSalesOrderType.期货结清
                oMemberIncreaseData.ConsumedCount = 0
        End Select

        'D 生成流水账
        With m_TermsPaymentArgs.OrderHeaderRecord
            ' Payments are cleared first, and then only the selected option writes amounts.
            .ClearPayments()

            '1  储值卡
            If RadioButton1.Checked = True Then
                '结算金额 = 折扣金额,只用储值卡
                .Payment_StoredVal = -(Math.Abs(dblTotalAmount))
                oMemberIncreaseData.StoredValueAmount = Math.Abs(dblTotalAmount)
                .StoredValueAmount = oMemberIncreaseData.StoredValueAmount

            ElseIf RadioButton2.Checked = True Then
                '现金
                .Payment_Cash = (-(Math.Abs(dblTotalAmount)))

                ' Cash pays out the typed amount, up to the full refund. Any shortfall between the refund and the
                ' typed amount goes onto the card. Example: refund 100, typed 60, so m = 40,
                ' Payment_Cash = -60, Payment_StoredVal = -40 and the card gets 40. If the typed amount is at least
                ' the refund, the card gets 0.
                Dim dblCashPaid As Double = Math.Abs(TxtToNum(txtMoneyPay2_4.Text))
                Dim m As Single = Math.Abs(dblTotalAmount) - dblCashPaid
                If m > 0 Then
                    .Payment_Cash = -dblCashPaid
                    .Payment_StoredVal = -m
                    oMemberIncreaseData.StoredValueAmount = m
                Else
                    ' Typed amount at least the refund: refund 100, typed 120 gives Payment_Cash
                    ' -100 from above and nothing on the card.
                    .Payment_StoredVal = 0
                    oMemberIncreaseData.StoredValueAmount = 0
                End If
                ' The header's StoredValueAmount mirrors the increase data in both branches.
                .StoredValueAmount = oMemberIncreaseData.StoredValueAmount

            End If
        End With
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Arguments are stored before InitializeComponent. The form, GroupBox1 and buttons are then
    ''' raised by PanelMid.Height, because Load stacks PanelMid on PanelFirst and only one panel's
    ''' height is needed.
    ''' </summary>
    Public Sub New(ByVal eTermsPaymentArgs As CTermsPaymentArgs)
        m_RdbIndex = 1
        m_TermsPaymentArgs = eTermsPaymentArgs
        InitializeComponent()
        Dim deltaH As Integer
        deltaH = PanelMid.Height
        GroupBox1.Top = GroupBox1.Top - deltaH
        btnOK.Top = btnOK.Top - deltaH
        ' Keeps Cancel level with OK after the shift.
        btnCancel.Top = btnOK.Top

        Me.Height = Me.Height - deltaH
    End Sub


    Private Sub txtCard_Remain_AmountPay_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtMoneyPay_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        pCalcUnionPay()
    End Sub

    Private Sub txtCreditCardPay_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        pCalcUnionPay()
    End Sub

    Private Sub txtRepaceTicketPay_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        pCalcUnionPay()
    End Sub

    ''' <summary>
    ''' Recomputes the remainder label on every edit of the cash amount.
    ''' </summary>
    Private Sub txtMoneyPay2_4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMoneyPay2_4.TextChanged
        pCalcMidPay()
    End Sub

End Class
