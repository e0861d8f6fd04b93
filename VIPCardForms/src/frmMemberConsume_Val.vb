' A modal dialog edits one value on a sales order and records the ID of the user who approved it.
' The value is a line discount percentage, a gift quantity on a line, a whole-order discount
' percentage, or an amount to drop from the order total. The constructor used fixes the mode: the
' detail-record overload accepts only line discount or gift quantity, and the header-record
' overload accepts only whole-order discount or zero amount. Load sets the editor's limits and
' starting value for that mode. OK checks the current user's group rights, falls back to a
' password dialog, and on success writes the value and approver ID into the passed record. Undo
' clears those fields and also closes with OK, so the dialog result alone does not tell a caller
' which of the two happened.
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.HumanResources
Imports VIPCardLibrary.Sales.Order
Imports VIPCardForms.frmUserVerifyPwd

Public Class frmMemberConsume_Val

#Region "会员消费需要的权限以及订单信息框"

    'region "会员消费需要的权限以及订单信息框"

    Private m_VerifyType As lbeVerifyRightType
    ''' <summary>
    ''' Set only by the detail-record constructor, so it stays Nothing in the whole-order discount
    ''' and zero-amount modes.
    ''' </summary>
    Private m_DetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord
    ''' <summary>
    ''' Set only by the header-record constructor, so it stays Nothing in the line discount and gift
    ''' modes.
    ''' </summary>
    Private m_SalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
    ''' <summary>
    ''' Captured at the end of Load and written back into the editor when validation rejects a value
    ''' above MaxValue.
    ''' </summary>
    Private m_OldValue As Single = 0

#End Region

#Region "按OK按钮点击事件处理程序"

    'region "按OK按钮点击事件处理程序"

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' sngNumericValue is declared as a Double despite its prefix, so the entered value is not
        ' narrowed.
        Dim dblDisCountfactor As Double, bResult As Boolean, oCurrentUser As CUserTbl.CUserRecord, sngNumericValue As Double
        sngNumericValue = txtVal.EditorNumericValue
        ' The editor holds a percentage, so 85 becomes a factor of 0.85. The gift and zero-amount
        ' modes compute this factor but never use it.
        dblDisCountfactor = sngNumericValue / 100
        oCurrentUser = g_App.CurrentUser
        bResult = False

        With oCurrentUser.CurrentGroup
            Select Case m_VerifyType
                Case lbeVerifyRightType.OrderLineDiscount

                    '判断当前帐号是否有做折扣的权限
                    Dim oVerifyPwdArgs As CUserVerifyPwdArgs
                    ' The group needs both the right and a rate not below its minimum. With
                    ' MinDiscountRate 0.8, an entry of 75 gives 0.75, which falls through to the
                    ' password dialog.
                    If (.EnableOrderLineDiscount _
                        AndAlso (dblDisCountfactor >= .MinDiscountRate)) Then
                        bResult = True
                    Else

                        '要求登录
                        Dim oVerifyPwdForm As frmUserVerifyPwd
                        ' The second constructor argument is omitted. After the dialog returns OK,
                        ' the args object's DefaultUserRecord is read back as the approving user.
                        oVerifyPwdArgs = New CUserVerifyPwdArgs(m_VerifyType, , dblDisCountfactor)
                        oVerifyPwdForm = New frmUserVerifyPwd(oVerifyPwdArgs)
                        If oVerifyPwdForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            ' Only the local variable is replaced, so the approving user's ID is
                            ' stamped on the record while g_App.CurrentUser stays as it was.
                            oCurrentUser = oVerifyPwdArgs.DefaultUserRecord
                            bResult = True
                        End If
                        ' The password dialog is disposed either way. If it was cancelled, bResult
                        ' stays False and this form remains open.
                        oVerifyPwdForm.Dispose()
                    End If
                Case lbeVerifyRightType.WholeOrderDiscount


                    '判断当前帐号是否有做折扣的权限
                    Dim oVerifyPwdArgs As CUserVerifyPwdArgs
                    If (.EnableWholeOrderDiscount _
                        AndAlso (dblDisCountfactor >= .MinDiscountRate)) Then
                        bResult = True
                    Else

                        '要求登录
                        Dim oVerifyPwdForm As frmUserVerifyPwd
                        oVerifyPwdArgs = New CUserVerifyPwdArgs(m_VerifyType, , dblDisCountfactor)
                        oVerifyPwdForm = New frmUserVerifyPwd(oVerifyPwdArgs)
                        If oVerifyPwdForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            oCurrentUser = oVerifyPwdArgs.DefaultUserRecord
                            bResult = True
                        End If
                        oVerifyPwdForm.Dispose()
                    End If
                Case lbeVerifyRightType.SetPresentQty

                    '判断当前帐号是否有赠送的权限
                    Dim oVerifyPwdArgs As CUserVerifyPwdArgs
                    ' Gift rights have no quantity limit, and the raw quantity rather than a
                    ' factor is passed to the password dialog.
                    If oCurrentUser.CurrentGroup.EnablePresentFunc Then
                        bResult = True
                    Else

                        '要求登录
                        Dim oVerifyPwdForm As frmUserVerifyPwd
                        oVerifyPwdArgs = New CUserVerifyPwdArgs(m_VerifyType, , sngNumericValue)
                        oVerifyPwdForm = New frmUserVerifyPwd(oVerifyPwdArgs)
                        If oVerifyPwdForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            oCurrentUser = oVerifyPwdArgs.DefaultUserRecord
                            bResult = True
                        End If
                        oVerifyPwdForm.Dispose()
                    End If
                Case lbeVerifyRightType.ZeroMoneyAmount

                    '判断当前帐号是否有抹零的权限
                    Dim oVerifyPwdArgs As CUserVerifyPwdArgs
                    If .EnableOrderZeroAmount _
                        AndAlso Math.Round(sngNumericValue, 4) <= Math.Round(.ZeroMoneyAmount, 4) Then
                        bResult = True
                    Else

                        '要求登录
                        Dim oVerifyPwdForm As frmUserVerifyPwd
                        oVerifyPwdArgs = New CUserVerifyPwdArgs(m_VerifyType, , sngNumericValue)
                        oVerifyPwdForm = New frmUserVerifyPwd(oVerifyPwdArgs)
                        If oVerifyPwdForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            oCurrentUser = oVerifyPwdArgs.DefaultUserRecord
                            bResult = True
                        End If
                        oVerifyPwdForm.Dispose()
                    End If
            End Select

            ' When neither the group nor a password approval grants the right, nothing is written
            ' and the form stays open without a message.
            If bResult Then
                Select Case m_VerifyType
                    Case lbeVerifyRightType.OrderLineDiscount
                        ' The chosen factor goes into DiscountFactorPointed, while Load seeds the
                        ' editor from DiscountFactor, which is a different field.
                        m_DetailRecord.DiscountFactorPointed = dblDisCountfactor
                        m_DetailRecord.DiscountUserID = oCurrentUser.UserID
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    Case lbeVerifyRightType.WholeOrderDiscount
                        m_SalesOrderHeaderRecord.DiscountFactorPointed = dblDisCountfactor
                        m_SalesOrderHeaderRecord.DiscountUserID = oCurrentUser.UserID
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    Case lbeVerifyRightType.SetPresentQty
                        m_DetailRecord.QtyPresent = sngNumericValue
                        ' IsGift is set to 1 even when the entered quantity is zero.
                        m_DetailRecord.IsGift = 1
                        m_DetailRecord.PresentUserID = oCurrentUser.UserID
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    Case lbeVerifyRightType.ZeroMoneyAmount
                        m_SalesOrderHeaderRecord.RemoveZeroAmount = sngNumericValue
                        m_SalesOrderHeaderRecord.RemoveZeroUserID = oCurrentUser.UserID
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                End Select
            End If
        End With
    End Sub

#End Region

#Region "按Cancel按钮点击事件"

    'region "按Cancel按钮点击事件处理程序"

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        ' Cancel leaves the record untouched.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

#Region "窗口加载"

    Private Sub frmMemberConsume_Val_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Every mode accepts values from zero upward; the upper limit is set per mode below.
        txtVal.MinValue = 0
        txtVal.Enabled = True
        Select Case m_VerifyType
            Case lbeVerifyRightType.OrderLineDiscount
                lblStatus.Text = m_DetailRecord.ProductName
                txtVal.LabelText = "产品折扣："
                ' Capping the percentage at 100 keeps the resulting factor at or below 1.0.
                txtVal.MaxValue = 100
                ' A stored factor of 0.9 is shown as 90 in the editor.
                txtVal.EditorValue = Math.Round(m_DetailRecord.DiscountFactor * 100, 2)
                Me.Text = "设置订单行折扣"
            Case lbeVerifyRightType.SetPresentQty
                txtVal.EditorType = lbeEditorType.Numeric
                txtVal.LabelText = "赠送数量："
                lblStatus.Text = m_DetailRecord.ProductName
                ' If QtyOrdered is 0, the validation handler skips its upper-bound check, because
                ' that check only runs when MaxValue is above zero.
                txtVal.MaxValue = m_DetailRecord.QtyOrdered
                txtVal.EditorValue = m_DetailRecord.QtyPresent
                txtVal.NoteText = ""
                Me.Text = "赠品"
            Case lbeVerifyRightType.WholeOrderDiscount
                lblStatus.Text = "请输入整单折扣"
                txtVal.LabelText = "整单折扣："
                txtVal.MaxValue = 100
                txtVal.EditorValue = Math.Round(m_SalesOrderHeaderRecord.OrderDiscountFactor * 100, 2)
                Me.Text = "整单打折"
            Case lbeVerifyRightType.ZeroMoneyAmount
                ' The status line shows TotalAmountDiscount rounded to two decimals as a reference
                ' figure while the user picks an amount to drop.
                lblStatus.Text = "抹去零头,实收金额：" & Math.Round(m_SalesOrderHeaderRecord.TotalAmountDiscount, 2)
                txtVal.EditorType = lbeEditorType.Numeric
                txtVal.LabelText = "抹零金额："
                ' The amount dropped may not exceed the amount payable.
                txtVal.MaxValue = m_SalesOrderHeaderRecord.TotalAmountPayable
                txtVal.EditorValue = m_SalesOrderHeaderRecord.RemoveZeroAmount
                txtVal.NoteText = ""
                Me.Text = "抹零"
        End Select
        ' Taken after the mode-specific EditorValue is set, so validation can restore the value
        ' the dialog opened with.
        m_OldValue = txtVal.EditorNumericValue
        ' Selecting everything lets the first keystroke replace the preset value.
        txtVal.EditorSelectAll()
    End Sub

#End Region

#Region "窗体构造函数"

    ''' <summary>
    ''' Line-level constructor, defaulting to line discount. Any other mode raises error 1001 before
    ''' InitializeComponent runs, so no form is built.
    ''' </summary>
    Public Sub New(oDetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord, Optional eVerifyType As lbeVerifyRightType = lbeVerifyRightType.OrderLineDiscount)

        m_VerifyType = eVerifyType
        m_DetailRecord = oDetailRecord
        If (m_VerifyType = lbeVerifyRightType.OrderLineDiscount) OrElse (m_VerifyType = lbeVerifyRightType.SetPresentQty) Then

        Else
            Err.Raise(1001, "New", "VerifyType Error!")
        End If

        ' 此调用是设计器所必需的。
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Order-level constructor, defaulting to whole-order discount. Modes other than whole-order
    ''' discount or zero amount raise error 1001.
    ''' </summary>
    Public Sub New(oSalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord, Optional eVerifyType As lbeVerifyRightType = lbeVerifyRightType.WholeOrderDiscount)

        m_SalesOrderHeaderRecord = oSalesOrderHeaderRecord
        m_VerifyType = eVerifyType
        If (m_VerifyType = lbeVerifyRightType.WholeOrderDiscount) OrElse (m_VerifyType = lbeVerifyRightType.ZeroMoneyAmount) Then

        Else
            Err.Raise(1001, "New", "VerifyType Error!")
        End If

        ' 此调用是设计器所必需的。
        InitializeComponent()
    End Sub

#End Region

#Region "撤消按钮处理函数"

    ''' <summary>
    ''' Resets the same fields that OK writes for the current mode to zero, which also clears the
    ''' approving user ID.
    ''' </summary>
    Private Sub btnUndo_Click(sender As Object, e As EventArgs) Handles btnUndo.Click
        Select Case m_VerifyType
            Case lbeVerifyRightType.OrderLineDiscount
                m_DetailRecord.DiscountFactorPointed = 0
                m_DetailRecord.DiscountUserID = 0
            Case lbeVerifyRightType.WholeOrderDiscount
                m_SalesOrderHeaderRecord.DiscountFactorPointed = 0
                m_SalesOrderHeaderRecord.DiscountUserID = 0
            Case lbeVerifyRightType.SetPresentQty
                m_DetailRecord.QtyPresent = 0
                m_DetailRecord.IsGift = 0
                m_DetailRecord.PresentUserID = 0
            Case lbeVerifyRightType.ZeroMoneyAmount
                m_SalesOrderHeaderRecord.RemoveZeroAmount = 0
                m_SalesOrderHeaderRecord.RemoveZeroUserID = 0
        End Select
        ' Undo closes with OK rather than Cancel, so callers treat the cleared record as changed.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

#End Region

#Region "控件验证"

    Private Sub txtVal_EditorValidating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtVal.EditorValidating
        ' The check is skipped whenever MaxValue is zero or below.
        If (txtVal.MaxValue > 0) AndAlso (txtVal.EditorNumericValue > txtVal.MaxValue) Then
            MsgBox("数值太大！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            txtVal.EditorValue = m_OldValue
            ' Cancelling validation keeps focus in the editor, which now holds the value restored
            ' from m_OldValue.
            e.Cancel = True
        End If
    End Sub

#End Region

    Private Sub txtVal_Load(sender As Object, e As EventArgs) Handles txtVal.Load

    End Sub
End Class
